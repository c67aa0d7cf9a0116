Imports KabeChk6
Namespace Global.ma
Partial Module mh


    Public Class StringByteLength
        ''' <summary>
        ''' A null string throws rather than returning zero.
        ''' </summary>
        Public Shared Function LenB(ByVal stTarget As String) As Integer
            Return System.Text.Encoding.GetEncoding(ma.ml.muy).GetByteCount(stTarget)
        End Function
    End Class

    Public Class TabPageVisibility

        Dim pageStates() As TabPageState = Nothing
        Dim tabs As TabControl = Nothing

        Sub New(ByVal control As TabControl)
            tabs = control
            ' Only pages present now are tracked.
            ReDim pageStates(tabs.TabPages.Count - 1)
            For i As Integer = 0 To tabs.TabPages.Count - 1
                pageStates(i) = New TabPageState(tabs.TabPages(i), True)
            Next
        End Sub

        Public Sub ChangeTabPageVisible(ByVal index As Integer, ByVal v As Boolean)
            ' Skipping an unchanged state avoids clearing and re-adding every page.
            If pageStates(index).Visible = v Then Exit Sub

            pageStates(index).Visible = v

            tabs.SuspendLayout()
            ' No page is selected while they are rebuilt, so that removing the page that holds the
            ' focus does not make the control re-enter a selected page that is gone and stop the
            ' rebuild. The first page added back is selected again.
            tabs.SelectedIndex = -1
            ' Pages are rebuilt from the list taken at construction, so shown pages keep their
            ' first order.
            tabs.TabPages.Clear()

            For i As Integer = 0 To pageStates.Length - 1
                If pageStates(i).Visible Then
                    tabs.TabPages.Add(pageStates(i).TabPage)
                End If
            Next i

            tabs.ResumeLayout()
        End Sub

        Friend Class TabPageState

            Public TabPage As TabPage
            Public Visible As Boolean

            Public Sub New(ByVal page As TabPage, ByVal v As Boolean)
                Me.TabPage = page
                Me.Visible = v
            End Sub

        End Class
    End Class

End Module
End Namespace
