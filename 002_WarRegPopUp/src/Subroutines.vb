Module Subroutines

    ' Saves the current year and month to prevent popup display until the end of the current month
    Public Sub SaveMonthYearStamp()

        ' Str puts a leading space before positive numbers, so the stored values look like " 5"
        ' and " 2024"; whatever reads them back must allow for that space.
        SaveSetting(App_ExeName, SettingSection_SubKey, SettingSection_PopUpDisabledMonth_Entry, Str(Now.Month()))
        SaveSetting(App_ExeName, SettingSection_SubKey, SettingSection_PopUpDisabledYear_Entry, Str(Now.Year()))

    End Sub


    ' Interprets the "<_new_line_>" text into the "Chr(13)+Chr(10)" new line ascii code
    Public Function Handle_NewLine_ID(ByVal in_text As String) As String

        ' A Nothing input contains no marker, so it goes to the Else branch, where Trim returns an
        ' empty string.
        If (InStr(in_text, NewLine_ID) <> 0) Then
            ' Trim removes only spaces, so line breaks made at either end of the text are kept.
            Handle_NewLine_ID = Trim(in_text.Replace(NewLine_ID, Chr(13) + Chr(10)))
        Else
            Handle_NewLine_ID = Trim(in_text)
        End If

    End Function


    ' Diagnostics
    Public Sub PopUpDiags()
        MsgBox("The detected language is <" + Language_ID + ">.") ' Language
        MsgBox("The application status is <" + ApplicationStatus + ">.") ' Status
        MsgBox("The application full pathname is <" + App_FullPathName + ">.") ' Full path name of the application
        MsgBox("The detected serial number is <" + SerialNumber + ">.") ' Serial number
        MsgBox("The weblink is <" + Registration_WebLink + ">.") ' Weblink
    End Sub

End Module
