' A partial Windows Forms class that holds a set of two-dimensional Single tables, two scroll
' bars, four radio-button slots and a list of picture boxes, and that builds and tears down the
' form. The constructor first calls InitializeComponent and then loads the 101 picture-box fields
' _Image1_0 to _Image1_100 into the Image1 list in suffix order. Code can then reach each tile by
' a list index instead of by field name. Dispose releases the components container only on an
' explicit dispose and always hands off to the base form.
Partial Friend Class PLOTLINE
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so this table has 18 rows (0 to 17) by 4 columns (0
    ''' to 3), which is 72 cells, all starting at zero.
    ''' </summary>
    Dim Gut(17, 3) As Single
    ''' <summary>
    ''' The table has 23 rows (0 to 22) by 4 columns.
    ''' </summary>
    Dim Inlet(22, 3) As Single
    ''' <summary>
    ''' The table has 5 rows (0 to 4) by 4 columns.
    ''' </summary>
    Dim Depr(4, 3) As Single
    ''' <summary>
    ''' The table has 10 rows (0 to 9) by 4 columns.
    ''' </summary>
    Dim Water(9, 3) As Single
    Public WithEvents VScroll1 As System.Windows.Forms.VScrollBar

    Public WithEvents HScroll1 As System.Windows.Forms.HScrollBar

    ''' <summary>
    ''' The array has four slots, indexed 0 to 3, and each slot stays Nothing until a RadioButton is
    ''' stored in it.
    ''' </summary>
    Dim RadioButs(3) As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The constructor replaces this initial list with a new one, so the list is filled from empty.
    ''' </summary>
    Dim Image1 As New List(Of PictureBox)

    Public WithEvents _Image1_100 As PictureBox
    Public WithEvents _Image1_99 As PictureBox
    Public WithEvents _Image1_98 As PictureBox
    Public WithEvents _Image1_97 As PictureBox
    Public WithEvents _Image1_96 As PictureBox
    Public WithEvents _Image1_95 As PictureBox
    Public WithEvents _Image1_94 As PictureBox
    Public WithEvents _Image1_93 As PictureBox
    Public WithEvents _Image1_92 As PictureBox
    Public WithEvents _Image1_91 As PictureBox
    Public WithEvents _Image1_90 As PictureBox
    Public WithEvents _Image1_89 As PictureBox
    Public WithEvents _Image1_88 As PictureBox
    Public WithEvents _Image1_87 As PictureBox
    Public WithEvents _Image1_86 As PictureBox
    Public WithEvents _Image1_85 As PictureBox
    Public WithEvents _Image1_84 As PictureBox
    Public WithEvents _Image1_83 As PictureBox
    Public WithEvents _Image1_82 As PictureBox
    Public WithEvents _Image1_81 As PictureBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The picture-box fields must be assigned before they are gathered below, because an
        ' unassigned WithEvents field holds Nothing and would be added as a null entry.
        MyBase.New()
        InitializeComponent()
        Image1 = New List(Of PictureBox)
        ' The adds run in suffix order, so the list position matches the field number. For
        ' example, Image1(5) is _Image1_5 and Image1(100) is _Image1_100, and Count ends at 101.
        Image1.Add(_Image1_0)
        Image1.Add(_Image1_1)
        Image1.Add(_Image1_2)
        Image1.Add(_Image1_3)
        Image1.Add(_Image1_4)
        Image1.Add(_Image1_5)
        Image1.Add(_Image1_6)
        Image1.Add(_Image1_7)
        Image1.Add(_Image1_8)
        Image1.Add(_Image1_9)
        Image1.Add(_Image1_10)
        Image1.Add(_Image1_11)
        Image1.Add(_Image1_12)
        Image1.Add(_Image1_13)
        Image1.Add(_Image1_14)
        Image1.Add(_Image1_15)
        Image1.Add(_Image1_16)
        Image1.Add(_Image1_17)
        Image1.Add(_Image1_18)
        Image1.Add(_Image1_19)
        Image1.Add(_Image1_20)
        Image1.Add(_Image1_21)
        Image1.Add(_Image1_22)
        Image1.Add(_Image1_23)
        Image1.Add(_Image1_24)
        Image1.Add(_Image1_25)
        Image1.Add(_Image1_26)
        Image1.Add(_Image1_27)
        Image1.Add(_Image1_28)
        Image1.Add(_Image1_29)
        Image1.Add(_Image1_30)
        Image1.Add(_Image1_31)
        Image1.Add(_Image1_32)
        Image1.Add(_Image1_33)
        Image1.Add(_Image1_34)
        Image1.Add(_Image1_35)
        Image1.Add(_Image1_36)
        Image1.Add(_Image1_37)
        Image1.Add(_Image1_38)
        Image1.Add(_Image1_39)
        Image1.Add(_Image1_40)
        Image1.Add(_Image1_41)
        Image1.Add(_Image1_42)
        Image1.Add(_Image1_43)
        Image1.Add(_Image1_44)
        Image1.Add(_Image1_45)
        Image1.Add(_Image1_46)
        Image1.Add(_Image1_47)
        Image1.Add(_Image1_48)
        Image1.Add(_Image1_49)
        Image1.Add(_Image1_50)
        Image1.Add(_Image1_51)
        Image1.Add(_Image1_52)
        Image1.Add(_Image1_53)
        Image1.Add(_Image1_54)
        Image1.Add(_Image1_55)
        Image1.Add(_Image1_56)
        Image1.Add(_Image1_57)
        Image1.Add(_Image1_58)
        Image1.Add(_Image1_59)
        Image1.Add(_Image1_60)
        Image1.Add(_Image1_61)
        Image1.Add(_Image1_62)
        Image1.Add(_Image1_63)
        Image1.Add(_Image1_64)
        Image1.Add(_Image1_65)
        Image1.Add(_Image1_66)
        Image1.Add(_Image1_67)
        Image1.Add(_Image1_68)
        Image1.Add(_Image1_69)
        Image1.Add(_Image1_70)
        Image1.Add(_Image1_71)
        Image1.Add(_Image1_72)
        Image1.Add(_Image1_73)
        Image1.Add(_Image1_74)
        Image1.Add(_Image1_75)
        Image1.Add(_Image1_76)
        Image1.Add(_Image1_77)
        Image1.Add(_Image1_78)
        Image1.Add(_Image1_79)
        Image1.Add(_Image1_80)
        Image1.Add(_Image1_81)
        Image1.Add(_Image1_82)
        Image1.Add(_Image1_83)
        Image1.Add(_Image1_84)
        Image1.Add(_Image1_85)
        Image1.Add(_Image1_86)
        Image1.Add(_Image1_87)
        Image1.Add(_Image1_88)
        Image1.Add(_Image1_89)
        Image1.Add(_Image1_90)
        Image1.Add(_Image1_91)
        Image1.Add(_Image1_92)
        Image1.Add(_Image1_93)
        Image1.Add(_Image1_94)
        Image1.Add(_Image1_95)
        Image1.Add(_Image1_96)
        Image1.Add(_Image1_97)
        Image1.Add(_Image1_98)
        Image1.Add(_Image1_99)
        Image1.Add(_Image1_100)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True for an explicit Dispose call, and only then are managed components
        ' released. It is False during finalization, when those objects may already be gone.
        If Disposing Then
            ' The check skips the release when no components container exists.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's own handle and resources are always
        ' freed.
        MyBase.Dispose(Disposing)
    End Sub
End Class
