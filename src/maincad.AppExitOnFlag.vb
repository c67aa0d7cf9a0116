' Exits the application when ma.mh.stuvwxy is True, setting ma.mh.AP終了Chk first.
Partial Public Class maincad
    Inherits Form

    Private Sub tca()

        If ma.mh.stuvwxy = True Then
            ma.mh.AP終了Chk = True
            Application.Exit()

        End If


    End Sub

End Class
