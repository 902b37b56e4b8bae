' Fills an about dialog when it loads: it centers the form on the primary screen, writes a title,
' a version line and a link into one text box, then builds a multi-paragraph legal notice in a
' second box from resource strings. The exit button closes the dialog with a Cancel result.
Friend Partial Class HelpAbout

    Private Sub EXITBUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExitBut.Click
        ' Setting DialogResult before Close means a caller using ShowDialog gets Cancel back.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Centering halves the spare screen space and rounds: on a 1920-pixel-wide screen a 405-pixel
    ''' form gets X = 758. The zero width and height are ignored because only X and Y are flagged.
    ''' </summary>
    Private Sub HelpAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        TextBox.BorderStyle = System.Windows.Forms.BorderStyle.None

        'Center the form on the screen
        Me.SetBounds(CType((Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2, Integer), CType((Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2, Integer), 0, 0, Windows.Forms.BoundsSpecified.X Or Windows.Forms.BoundsSpecified.Y)

        'Display version information from AssemblyInfo.vb
        Dim VersionString As Object = My.Application.Info.Version.Major & "." &
                            My.Application.Info.Version.Minor & "." &
                            My.Application.Info.Version.Revision
        TextBox.Text = _
                My.Resources.StormApp_Talvavan_Storm_Sewers_Extension_for_AutoCAD__Civil_3D__ & vbCr _
                & String.Format(My.Resources.HelpAbout_Version___0_____by_Autodesk__Inc_, VersionString) & vbCr _
                & My.Resources.StormApp_C3dStormURL

        ' Assigning Text replaces any earlier content, so it must come before the appends below.
        textabout.text = My.Resources.HelpAbout___VersionYear_Autodesk__Inc___All_rights_reserved_ _
                & vbCrLf
        ' Each append moves the caret to the end first, so SelectedText inserts there instead of
        ' at the old caret.
        textabout.SelectionStart = Len(textabout.text)
        textabout.SelectedText = vbCrLf & _
            My.Resources.HelpAbout_All_use_of_this_Software_is_subject_to_the_terms_and_conditions_of_the_Autodesk_End_User_License_Agreement_accepted_upon_installation_of_this_Software_and_or_packaged_with_the_Software_
        textabout.SelectionStart = Len(textabout.text)
        textabout.SelectedText = vbCrLf & vbCrLf & My.Resources.HelpAbout_Trademarks & vbCrLf
        textabout.SelectionStart = Len(textabout.text)
        textabout.SelectedText = vbCrLf & _
            My.Resources.HelpAbout_The_following_are_registered_trademarks_or_trademarks_of_Autodesk__Inc___in_the_USA_and_other_countries__AutoCAD_and_Civil_3D___All_other_brand_names__product_names_or_trademarks_belong_to_their_respective_holders_
        textabout.SelectionStart = Len(textabout.text)
        textabout.SelectedText = vbCrLf & vbCrLf & My.Resources.HelpAbout_Third_Party_Software_Credits_and_Attributions & vbCrLf
        textabout.SelectionStart = Len(textabout.text)
        textabout.SelectedText = vbCrLf & My.Resources.HelpAbout_Portions_Copyright___ComponentOne__LLC_1991_2005___All_Rights_Reserved_


    End Sub
End Class
