' Partial Windows Forms class that keeps four grids of numbers entered by the user, declares the
' form's buttons, scroll bars, panel and picture boxes, and on construction gathers picture boxes
' 0 through 100 into the list Image1. The constructor must finish InitializeComponent before the
' list is filled, because the control fields stay Nothing until then. List position n holds
' _Image1_n, so other code can reach each box by its number. Dispose releases the designer's
' component container before the base form cleans up.
Partial Friend Class INTERACT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Visual Basic bounds are upper limits, so this grid is 18 rows (0 to 17) by 4 columns (0 to
    ''' 3).
    ''' </summary>
    Public Gut(17, 3) As Single 'GUTTER DATA ENTERED BY USER
    ''' <summary>
    ''' Grid of 23 rows (0 to 22) by 4 columns (0 to 3).
    ''' </summary>
    Public Inlet(22, 3) As Single 'INLET DATA ENTERED BY USER
    ''' <summary>
    ''' Grid of 5 rows (0 to 4) by 4 columns (0 to 3).
    ''' </summary>
    Public Depr(4, 3) As Single 'DEPRESSION DATA ENTERED BY USER
    ''' <summary>
    ''' Grid of 10 rows (0 to 9) by 4 columns (0 to 3).
    ''' </summary>
    Public Water(9, 3) As Single 'STORAGE AREAS ENTERED BY USER
    ''' <summary>
    ''' Private array with four slots, 0 through 3. Each slot is Nothing until code stores a radio
    ''' button in it.
    ''' </summary>
    Dim RadioButs(3) As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Lets code reach the numbered picture boxes by index instead of by field name.
    ''' </summary>
    Public Image1 As New System.Collections.Generic.List(Of System.Windows.Forms.PictureBox)

    ''' <summary>
    ''' The debugger steps over this constructor by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Starts again from an empty list, so after the adds the list holds boxes 0 through 100
        ' and nothing else.
        Image1 = New System.Collections.Generic.List(Of System.Windows.Forms.PictureBox)
        ' The order of these adds sets the indices. For example, Image1(7) is _Image1_7. Moving or
        ' removing a line shifts every later index.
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
        ' After this add, Image1.Count is 101 and the highest valid index is 100.
        Image1.Add(_Image1_100)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed components are released only when Disposing is True. The container can be
        ' Nothing when the designer created no components.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always runs, so the form's own resources are released even when there is no container to
        ' dispose.
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets handler methods bind to these controls through Handles clauses.
    ''' </summary>
    Public WithEvents QPRINTBUT As System.Windows.Forms.Button
    Public WithEvents REDO As System.Windows.Forms.Button
    Public WithEvents REDESIGN As System.Windows.Forms.Button
    Public WithEvents ENDBUT As System.Windows.Forms.Button
    Public WithEvents HScroll1 As System.Windows.Forms.HScrollBar
    Public WithEvents VScroll1 As System.Windows.Forms.VScrollBar
    Public WithEvents ScrollPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each of these fields is the same object the constructor places at the matching index of
    ''' Image1.
    ''' </summary>
    Public WithEvents _Image1_0 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_1 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_2 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_3 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_4 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_5 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_6 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_7 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_8 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_9 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_10 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_11 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_12 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_13 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_14 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_15 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_16 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_17 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_18 As System.Windows.Forms.PictureBox
    Public WithEvents _Image1_19 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Image1(20) refers to this box.
    ''' </summary>
    Public WithEvents _Image1_20 As System.Windows.Forms.PictureBox
End Class
