' Restores a saved state from binary files whose names are built from the prefix ipy and a name
' chosen by iqg, which is expected to be from 1 to 10. When mh.WorkSentakuSyile is 12,
' mh.WorkStyle is 110 and ijb is 0, it reads mh.MensekiData from one of ten names (ml.ofy through
' ml.ogh), sets column 9 of every counted row to 1, and returns. Otherwise it reads mh.CadData
' from one of another ten names (ml.ogi through ml.ogr). The file number is kept in the shared
' field iqa so the error handler can close it. A missing file leaves the target array as it was,
' and any runtime error closes the form.
Partial Public Class maincad
    Inherits Form

    Private Sub LoadUndoSnapshot()
        ' Any error raised by FileOpen or FileGet jumps to ErrorEnd, so a failed read closes the
        ' form instead of returning to the caller.
        On Error GoTo ErrorEnd

        Dim i As Integer

        ' When all three conditions hold, only MensekiData is restored and the CadData branch
        ' below never runs.
        If mh.WorkSentakuSyile = 12 And mh.WorkStyle = 110 And ijb = 0 Then
            'レイアウト選択ごとに違うデータを読み込む

            If iqg = 1 Then
                ' Dir finds no match when the file is absent, so the read is skipped and
                ' MensekiData keeps its current contents.
                If Dir(ipy & ml.ofy) <> "" Then
                    ' iqa is a field, not a local, so the ErrorEnd handler can still reach the
                    ' number if the read fails.
                    iqa = FreeFile()

                    FileOpen(iqa, ipy & ml.ofy, OpenMode.Binary, OpenAccess.Read)
                    ' FileGet reads the file's bytes into the existing array in place, so the
                    ' saved layout must match the array's current dimensions.
                    FileGet(iqa, mh.MensekiData)
                    FileClose(iqa)

                End If
            ElseIf iqg = 2 Then
                If Dir(ipy & ml.ofz) <> "" Then
                    iqa = FreeFile()

                    FileOpen(iqa, ipy & ml.ofz, OpenMode.Binary, OpenAccess.Read)
                    FileGet(iqa, mh.MensekiData)
                    FileClose(iqa)

                End If
            ElseIf iqg = 3 Then

                If Dir(ipy & ml.oga) <> "" Then
                    iqa = FreeFile()

                    FileOpen(iqa, ipy & ml.oga, OpenMode.Binary, OpenAccess.Read)
                    FileGet(iqa, mh.MensekiData)
                    FileClose(iqa)

                End If
            ElseIf iqg = 4 Then

                If Dir(ipy & ml.ogb) <> "" Then
                    iqa = FreeFile()

                    FileOpen(iqa, ipy & ml.ogb, OpenMode.Binary, OpenAccess.Read)
                    FileGet(iqa, mh.MensekiData)
                    FileClose(iqa)

                End If
            ElseIf iqg = 5 Then

                If Dir(ipy & ml.ogc) <> "" Then
                    iqa = FreeFile()

                    FileOpen(iqa, ipy & ml.ogc, OpenMode.Binary, OpenAccess.Read)
                    FileGet(iqa, mh.MensekiData)
                    FileClose(iqa)

                End If
            ElseIf iqg = 6 Then

                If Dir(ipy & ml.ogd) <> "" Then
                    iqa = FreeFile()

                    FileOpen(iqa, ipy & ml.ogd, OpenMode.Binary, OpenAccess.Read)
                    FileGet(iqa, mh.MensekiData)
                    FileClose(iqa)

                End If
            ElseIf iqg = 7 Then

                If Dir(ipy & ml.oge) <> "" Then
                    iqa = FreeFile()

                    FileOpen(iqa, ipy & ml.oge, OpenMode.Binary, OpenAccess.Read)
                    FileGet(iqa, mh.MensekiData)
                    FileClose(iqa)

                End If
            ElseIf iqg = 8 Then

                If Dir(ipy & ml.ogf) <> "" Then
                    iqa = FreeFile()

                    FileOpen(iqa, ipy & ml.ogf, OpenMode.Binary, OpenAccess.Read)
                    FileGet(iqa, mh.MensekiData)
                    FileClose(iqa)

                End If
            ElseIf iqg = 9 Then

                If Dir(ipy & ml.ogg) <> "" Then
                    iqa = FreeFile()

                    FileOpen(iqa, ipy & ml.ogg, OpenMode.Binary, OpenAccess.Read)
                    FileGet(iqa, mh.MensekiData)
                    FileClose(iqa)

                End If
            ElseIf iqg = 10 Then

                If Dir(ipy & ml.ogh) <> "" Then
                    iqa = FreeFile()

                    FileOpen(iqa, ipy & ml.ogh, OpenMode.Binary, OpenAccess.Read)
                    FileGet(iqa, mh.MensekiData)
                    FileClose(iqa)

                End If
            End If

            ' This runs even when no file was read, including when iqg is outside 1 to 10. For
            ' example, with MensekiCount 3, rows 0, 1 and 2 get 1 in column 9. With a count of 0,
            ' the loop does nothing.
            For i = 0 To mh.MensekiCount - 1
                mh.MensekiData(i, 9) = 1
            Next
            ' Returning here keeps the MensekiData path from also loading CadData.
            Exit Sub
        End If

        ' If iqg is outside 1 to 10, none of these branches match and CadData is left unchanged.
        If iqg = 1 Then
            If Dir(ipy & ml.ogi) <> "" Then
                iqa = FreeFile()

                FileOpen(iqa, ipy & ml.ogi, OpenMode.Binary, OpenAccess.Read)
                ' As with MensekiData, the file is read into the existing CadData array in place,
                ' so its layout must match the array's shape.
                FileGet(iqa, mh.CadData)
                FileClose(iqa)

            End If
        ElseIf iqg = 2 Then
            If Dir(ipy & ml.ogj) <> "" Then
                iqa = FreeFile()

                FileOpen(iqa, ipy & ml.ogj, OpenMode.Binary, OpenAccess.Read)
                FileGet(iqa, mh.CadData)
                FileClose(iqa)

            End If
        ElseIf iqg = 3 Then

            If Dir(ipy & ml.ogk) <> "" Then
                iqa = FreeFile()

                FileOpen(iqa, ipy & ml.ogk, OpenMode.Binary, OpenAccess.Read)
                FileGet(iqa, mh.CadData)
                FileClose(iqa)

            End If
        ElseIf iqg = 4 Then

            If Dir(ipy & ml.ogl) <> "" Then
                iqa = FreeFile()

                FileOpen(iqa, ipy & ml.ogl, OpenMode.Binary, OpenAccess.Read)
                FileGet(iqa, mh.CadData)
                FileClose(iqa)

            End If
        ElseIf iqg = 5 Then

            If Dir(ipy & ml.ogm) <> "" Then
                iqa = FreeFile()

                FileOpen(iqa, ipy & ml.ogm, OpenMode.Binary, OpenAccess.Read)
                FileGet(iqa, mh.CadData)
                FileClose(iqa)

            End If
        ElseIf iqg = 6 Then

            If Dir(ipy & ml.ogn) <> "" Then
                iqa = FreeFile()

                FileOpen(iqa, ipy & ml.ogn, OpenMode.Binary, OpenAccess.Read)
                FileGet(iqa, mh.CadData)
                FileClose(iqa)

            End If
        ElseIf iqg = 7 Then

            If Dir(ipy & ml.ogo) <> "" Then
                iqa = FreeFile()

                FileOpen(iqa, ipy & ml.ogo, OpenMode.Binary, OpenAccess.Read)
                FileGet(iqa, mh.CadData)
                FileClose(iqa)

            End If
        ElseIf iqg = 8 Then

            If Dir(ipy & ml.ogp) <> "" Then
                iqa = FreeFile()

                FileOpen(iqa, ipy & ml.ogp, OpenMode.Binary, OpenAccess.Read)
                FileGet(iqa, mh.CadData)
                FileClose(iqa)

            End If
        ElseIf iqg = 9 Then

            If Dir(ipy & ml.ogq) <> "" Then
                iqa = FreeFile()

                FileOpen(iqa, ipy & ml.ogq, OpenMode.Binary, OpenAccess.Read)
                FileGet(iqa, mh.CadData)
                FileClose(iqa)

            End If
        ElseIf iqg = 10 Then

            If Dir(ipy & ml.ogr) <> "" Then
                iqa = FreeFile()

                FileOpen(iqa, ipy & ml.ogr, OpenMode.Binary, OpenAccess.Read)
                FileGet(iqa, mh.CadData)
                FileClose(iqa)

            End If
        End If

        ' This keeps the normal path from falling into the error handler below.
        Exit Sub
ErrorEnd:
        ' This releases the file number left open when FileGet failed, before the form is closed.
        FileClose(iqa)
        Me.Close()
    End Sub

End Class
