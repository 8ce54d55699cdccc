' Declares the GDI line-drawing calls and the module-level state that the selection and gradient
' modules share. The selection border and its per-point colors live in xbord, ybord and the
' colorsbord arrays. gradientmupconc derives xdelta, ydelta, the colordelta arrays and
' m_amountoflinesconc from them, and gradientmupafterconc reads them later. linebuilding writes
' the generated lines into rtn and rtn1, and resultX and resultY read them back.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Module decl

    ' public functions
    '------------------------
    <DllImport("gdi32.dll", EntryPoint:="MoveToEx")> _
    Public Function MoveToEx(ByVal hdc As Int32, _
ByVal X As Int32, ByVal Y As Int32, ByVal mypoint As Int32) As Boolean
    End Function

    ''' <summary>
    ''' CreatePen returns a handle that SelectObject places in a device context. DrMultiLineconcentr
    ''' selects the old object back before deleting the pen.
    ''' </summary>
    Public Declare Function CreatePen Lib "gdi32" (ByVal nPenStyle As Integer, _
     ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
    Public Declare Function SelectObject Lib "gdi32" (ByVal hDC As Integer, _
    ByVal hObject As Integer) As Integer
    Public Declare Function LineTo Lib "gdi32" (ByVal hDC As Integer, ByVal x2 _
    As Integer, ByVal y2 As Integer) As Integer

    ' public variables
    '-----------------------------

    Public isets As isetings
    Public rtn(,) As Integer
    ''' <summary>
    ''' Rows 0 and 1 hold the X and Y of the current line, written by linebuilding and read with
    ''' offsets by resultX and resultY. Its last column index is maximumpointsselectiion.
    ''' </summary>
    Public rtn1(4, maximumpointsselectiion) As Integer
    ''' <summary>
    ''' linebuilding reads rows 0, 1, 4 and 5, and needs at least isets.contup + 1 columns.
    ''' </summary>
    Public Border(,) As Integer
    Public Const twopi As Single = CSng(Math.PI * 2)
    Public Const piontwo As Single = CSng(Math.PI / 2)
    ''' <summary>
    ''' This also caps selofselect2, which ignores points past this index.
    ''' </summary>
    Public Const maximumpointsselectiion As Integer = 90000 ' rtn1 max values. number of points -1
    ''' <summary>
    ''' gradientdirection sets this to 1 or 0 from the positions of the start and end points.
    ''' </summary>
    Public colorsdirection As Integer
    Public inpcolors() As Integer = {255 _
    , 16711680 _
    , 65280 _
    , 65535 _
    , 0 _
    , 0 _
    , 0 _
    , 0 _
    , 33023 _
    , 16711935 _
    , 16776960 _
    , 12615808 _
        }
    ''' <summary>
    ''' The default polygon repeats its first point at the end to close the shape. inputareaborder
    ''' starts with the same points.
    ''' </summary>
    Public inpcoordinates() As Point = {New Point(100, 300) _
        , New Point(300, 80) _
            , New Point(700, 300) _
                , New Point(300, 600) _
                    , New Point(100, 300)}
    Public Const WINDING = 2
    Public Const normalscale As Integer = 1
    Public units As GraphicsUnit = GraphicsUnit.Pixel

    Public modedialog As New Form2
    ''' <summary>
    ''' gradientmupconc sets this ring count to half the half-diagonal plus one.
    ''' </summary>
    Public m_amountoflinesconc As Integer
    Public m_amountoflineslinear As Integer
    Public m_centercolor As Color = Color.Empty
    Public horizontallines As Integer
    Public entrysort1() As Integer
    Public Entry(,) As Integer
    Public amountoflines1 As Integer
    Public amountoflineslinear As Integer
    Public linelength1 As Integer
    Public linelengthlinear As Integer = 1

    Public colorsinput() As Integer = {255 _
        , 16711680 _
            , 65280 _
                , 65535 _
        , 33023 _
            , 16711935 _
                , 16776960 _
                    , 12615808 _
        }
    Public linearcolors() As Integer = {255 _
    , 16711680 _
        , 65280 _
            , 65535 _
        , 33023 _
            , 16711935 _
                , 16776960 _
                    , 12615808 _
        }
    Public linearcoord(,) As Point
    Public rtnlinear(1) As Point
    Public rtncolorlinear(1) As Integer
    Public inputareaborder() As Point = {New Point(100, 300) _
        , New Point(300, 80) _
            , New Point(700, 300) _
                , New Point(300, 600) _
                    , New Point(100, 300)}
    ''' <summary>
    ''' Any value other than 180 makes linebuilding pass the line to rotate.
    ''' </summary>
    Public AlphaGradient As Integer

    '-------------------------------

    Public colorsbordr() As Integer
    Public colorsbordg() As Integer
    Public colorsbordb() As Integer
    Public xbord() As Integer
    Public ybord() As Integer
    Public colordeltar() As Single
    Public colordeltag() As Single
    Public colordeltab() As Single
    ''' <summary>
    ''' These must be sized like xbord before gradientmupconc runs, because it writes into them
    ''' without ReDim.
    ''' </summary>
    Public xdelta() As Integer
    Public ydelta() As Integer

    Structure isetings
        ''' <summary>
        ''' linebuilding uses contup as the last point index of every line.
        ''' </summary>
        Public contup As Integer
        Public contleft As Integer
        Public linelength As Integer
        Public linestyle As Integer
        Public logicalX As Integer
        Public logicalY As Integer
        Public offsetlogicalX As Integer
        Public offsetlogicalY As Integer
        Public funcs As Integer
        Public modeparam1 As Integer
        Public modeparam2 As Integer
    End Structure

    Public Enum statesvalues
        begindraw = 0
        drawrect = 1
        dragging = 2
        gradient = 9
    End Enum
    Public Enum spotsmodes
        scratches
        spots
        redeyes
    End Enum
End Module
