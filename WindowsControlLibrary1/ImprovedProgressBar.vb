' A user control that draws a horizontal progress bar: a background fill, a bar covering the
' fraction of Value within Minimum to Maximum, and a border. Setting Maximum, Minimum or Value
' first checks it against the other two, then UpdateValues recomputes the fraction, then Refresh
' raises Paint, which calls DrawPBar. Setting a color property only repaints. The attributes group
' every property under "Bar Settings" in the designer.
Imports System.ComponentModel

Public Class ImprovedProgressBar
    Inherits System.Windows.Forms.UserControl

#Region "#########Begin Component Designer generated code################"

#Region " Windows.Forms.PaintEventHandler" 
''' <summary>
''' Runs on every repaint, including the ones each property setter forces through Refresh, so the
''' bar always shows the current fraction and colors.
''' </summary>
Private Sub UControl_PBar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    DrawPBar(e.Graphics)
End Sub

#End Region 'Windows.Form.PaintEventHandler

#Region " Constructor" 
''' <summary>
''' Sets the default colors after InitializeComponent: the system control color for the background,
''' a black border and a red bar.
''' </summary>
Public Sub New()
    MyBase.New()

    'This call is required by the Component Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    mBGColor = SystemColors.Control
    mBorderColor = Color.Black
    mBarColor = Color.Red
End Sub

#End Region 'Constructor

#End Region '########End Component Designer generated code################

#Region " Variables\Properties/Cunstructors/Events"

    ''' <summary>
    ''' Fraction from 0 to 1 of the width to fill. It starts at 0 to match the default Value 0 in
    ''' the range 0 to 100, since UpdateValues only runs once a setter is used.
    ''' </summary>
    Dim mPercentage As Single = 0.0
    ''' <summary>
    ''' Span from Minimum to Maximum, recomputed by UpdateValues. The default 100 matches the
    ''' defaults 0 to 100.
    ''' </summary>
    Dim mRange As Int64 = 100
    Dim mMaximum As Int64 = 100
    Dim mMinimum As Int64 = 0
    Dim mValue As Int64 = 0
    Dim mBGColor As Color
    Dim mBorderColor As Color
    Dim mBarColor As Color

#Region "Properties"
    <CategoryAttribute("Bar Settings"), DescriptionAttribute("Maximum Value that the bar value can be."), DisplayNameAttribute("Maximum")> _
Public Property Maximum() As Int64
        Get
            Maximum = mMaximum
        End Get

        Set(ByVal Value As Int64)
            If Value = mMinimum Then
                Throw New Exception("Maximums's value can not equal minimum.")
            End If

            If Value = mMinimum Then
                Throw New Exception("Maximums's value can be less than minimum.")
            End If

            ' The setters together keep Minimum <= Value <= Maximum and Minimum <> Maximum. Since
            ' Value never drops below Minimum, this check also rejects any maximum below the
            ' minimum.
            If Value < mValue Then
                Throw New Exception("Maximums's value can not be less than value.")
            End If

            mMaximum = Value
            UpdateValues()
            Refresh()
        End Set
    End Property
    <CategoryAttribute("Bar Settings"), DescriptionAttribute("Minimum Value that the bar value can be."), DisplayNameAttribute("Minimum")> _
    Public Property Minimum() As Int64
        Get
            Minimum = mMinimum
        End Get

        Set(ByVal Value As Int64)
            If Value > mMaximum Then
                Throw New Exception("Minimum can not exceed maximum.")
            End If

            If Value = mMaximum Then
                Throw New Exception("Minimum's value can not equal maximum.")
            End If

            ' Minimum may equal Value, which gives an empty bar.
            If Value > mValue Then
                Throw New Exception("Minimum's value can not exceed value.")
            End If

            mMinimum = Value
            UpdateValues()
            Refresh()
        End Set
    End Property
    <CategoryAttribute("Bar Settings"), DescriptionAttribute("Current value of the bar."), DisplayNameAttribute("Value")> _
Public Property Value() As Int64
        Get
            Value = mValue
        End Get
        Set(ByVal Value As Int64)
            ' Value may equal either bound: Minimum fills none of the width and Maximum fills all
            ' of it.
            If Value < mMinimum Then
                Throw New Exception("Value is less than minimum.")
            End If

            If Value > mMaximum Then
                Throw New Exception("Value exceeds maximum allowed.")
            End If

            mValue = Value

            ' UpdateValues must run before Refresh so that the repaint draws the new fraction.
            UpdateValues()
            Refresh()
        End Set
    End Property
    <CategoryAttribute("Bar Settings"), DescriptionAttribute("Color ofthe border."), DisplayNameAttribute("Border Color")> _
    Public Property BorderColor() As Color
        Get
            BorderColor = mBorderColor
        End Get

        Set(ByVal Value As Color)
            ' Colors don't change the fraction, so a repaint is all that is needed.
            mBorderColor = Value
            Refresh()
        End Set
    End Property

    <CategoryAttribute("Bar Settings"), DescriptionAttribute("Color used as the background to the bar"), DisplayNameAttribute("Background Color")> _
    Public Property BGColor() As Color
        Get
            BGColor = mBGColor
        End Get

        Set(ByVal Value As Color)
            mBGColor = Value
            Refresh()
        End Set
    End Property


    <CategoryAttribute("Bar Settings"), DescriptionAttribute("Color of the percentage portion of the bar."), DisplayNameAttribute("Bar Color")> _
    Public Property BarColor() As Color
        Get
            BarColor = mBarColor
        End Get

        Set(ByVal Value As Color)
            mBarColor = Value
            Refresh()
        End Set
    End Property
#End Region

#End Region 'Variables

#Region " General Functions"

    Private Sub UpdateValues()
        ' The setters keep Maximum above Minimum, so the range is positive and the division below
        ' never divides by zero.
        mRange = Math.Abs(mMinimum - mMaximum)
        Dim PosReal As Int64
        PosReal = mValue - mMinimum
        ' The / operator on Int64 gives a Double, so the fraction is not truncated. For example,
        ' Minimum 20, Maximum 120 and Value 45 give range 100, PosReal 25 and a fraction of 0.25.
        mPercentage = CSng(PosReal / mRange)
    End Sub

    Private Sub DrawPBar(ByRef g As Graphics)
        '*****************************************************
        'Creates 3 new pens.
        'Two for the borders and one to draw the percentage.
        'Each read of a pen's Brush makes a new brush, so the
        'two fill brushes are read once and disposed below.
        '*****************************************************
        Dim p As Pen = New Pen(mBGColor, 1)
        Dim pBor As Pen = New Pen(mBorderColor, 2)
        Dim pBar As Pen = New Pen(mBarColor, 1)
        Dim pBrush As Brush = p.Brush
        Dim pBarBrush As Brush = pBar.Brush

        '*****************************************************
        'Paints the background, draws the percentage and draws
        'the border.
        '*****************************************************
        g.FillRectangle(pBrush, 0, 0, Width, Height)
        ' The bar width scales the control width by the fraction: a 200-pixel control at 0.25
        ' fills 50 pixels from the left.
        g.FillRectangle(pBarBrush, 0, 0, Width * mPercentage, Height)
        ' The border is drawn last so that it sits on top of both fills.
        g.DrawRectangle(pBor, 0, 0, Width, Height)

        '*****************************************************
        'Disposes of the two brushes and the three pens.
        '*****************************************************
        pBarBrush.Dispose()
        pBrush.Dispose()
        pBar.Dispose()
        pBor.Dispose()
        p.Dispose()
    End Sub

#End Region 'General Procedures

End Class
