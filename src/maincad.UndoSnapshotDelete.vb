' Deletes files whose full path is the prefix ipy joined with a name chosen by the integer iqg,
' one name from each of two parallel sets of ten. DeleteUndoSnapshot reads iqg, ipy and the flag
' ma.mh.FozonHenkoChk2 from the shared state of the partial class and changes none of them, so
' callers must set iqg and ipy before calling it. Each candidate is first checked with Dir, and
' only an existing match is removed, through either File.Delete or the Visual Basic Kill
' statement.
Imports System.Runtime.InteropServices.Marshal
Imports System
Imports System.IO
Imports System.IO.BinaryReader
Imports System.IO.BinaryWriter
Imports System.Drawing
Imports System.Math
Imports System.Windows.Forms

Imports Microsoft.VisualBasic.ControlChars

Partial Public Class maincad
    Inherits System.Windows.Forms.Form

#Region "tmr"

    ''' <summary>
    ''' Runs two independent If/ElseIf chains on iqg. The first maps 1 to 10 onto ofy through ogh,
    ''' and the second maps the same values onto ogi through ogr. A value in range removes at most
    ''' two files, and any other value, including 0 or a negative number, removes none.
    ''' </summary>
    Private Sub DeleteUndoSnapshot()

        ' Each branch calls its name member twice, once for the Dir test and once for the
        ' deletion, so the deleted path is the tested path only while that member keeps returning
        ' the same value.
        If iqg = 1 Then
            ' Dir returns an empty string when nothing matches, so the empty Then arm skips
            ' deletion. Kill raises an error when no file matches, and this check avoids that.
            If Dir(ipy + ma.ml.ofy()) = "" Then
            Else
                ' When FozonHenkoChk2 is True, the path goes to File.Delete, which takes it
                ' literally. Otherwise Kill is used, which also accepts wildcard patterns and can
                ' remove every file that matches.
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ofy())
                Else
                    Kill(ipy + ma.ml.ofy())
                End If
            End If
        ElseIf iqg = 2 Then
            If Dir(ipy + ma.ml.ofz()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ofz())
                Else
                    Kill(ipy + ma.ml.ofz())
                End If
            End If

        ElseIf iqg = 3 Then
            If Dir(ipy + ma.ml.oga()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.oga())
                Else
                    Kill(ipy + ma.ml.oga())
                End If
            End If
        ElseIf iqg = 4 Then

            If Dir(ipy + ma.ml.ogb()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogb())
                Else
                    Kill(ipy + ma.ml.ogb())
                End If
            End If
        ElseIf iqg = 5 Then
            If Dir(ipy + ma.ml.ogc()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogc())
                Else
                    Kill(ipy + ma.ml.ogc())
                End If
            End If
        ElseIf iqg = 6 Then
            If Dir(ipy + ma.ml.ogd()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogd())
                Else
                    Kill(ipy + ma.ml.ogd())
                End If
            End If
        ElseIf iqg = 7 Then
            If Dir(ipy + ma.ml.oge()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.oge())
                Else
                    Kill(ipy + ma.ml.oge())
                End If
            End If
        ElseIf iqg = 8 Then

            If Dir(ipy + ma.ml.ogf()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogf())
                Else
                    Kill(ipy + ma.ml.ogf())
                End If
            End If
        ElseIf iqg = 9 Then
            If Dir(ipy + ma.ml.ogg()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogg())
                Else
                    Kill(ipy + ma.ml.ogg())
                End If
            End If
        ElseIf iqg = 10 Then
            If Dir(ipy + ma.ml.ogh()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogh())
                Else
                    Kill(ipy + ma.ml.ogh())
                End If
            End If
        End If

        ' The second chain runs whether or not the first removed anything, but an error raised by
        ' a failed deletion above leaves the method before this point, since nothing here handles
        ' it. For example, with iqg = 3 the first chain removes ipy + oga() and this chain then
        ' removes ipy + ogk().
        If iqg = 1 Then
            If Dir(ipy + ma.ml.ogi()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogi())
                Else
                    Kill(ipy + ma.ml.ogi())
                End If
            End If
        ElseIf iqg = 2 Then
            If Dir(ipy + ma.ml.ogj()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogj())
                Else
                    Kill(ipy + ma.ml.ogj())
                End If
            End If
        ElseIf iqg = 3 Then

            If Dir(ipy + ma.ml.ogk()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogk())
                Else
                    Kill(ipy + ma.ml.ogk())
                End If
            End If
        ElseIf iqg = 4 Then
            If Dir(ipy + ma.ml.ogl()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogl())
                Else
                    Kill(ipy + ma.ml.ogl())
                End If
            End If
        ElseIf iqg = 5 Then
            If Dir(ipy + ma.ml.ogm()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogm())
                Else
                    Kill(ipy + ma.ml.ogm())
                End If
            End If
        ElseIf iqg = 6 Then
            If Dir(ipy + ma.ml.ogn()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogn())
                Else
                    Kill(ipy + ma.ml.ogn())
                End If
            End If
        ElseIf iqg = 7 Then
            If Dir(ipy + ma.ml.ogo()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogo())
                Else
                    Kill(ipy + ma.ml.ogo())
                End If
            End If
        ElseIf iqg = 8 Then
            If Dir(ipy + ma.ml.ogp()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogp())
                Else
                    Kill(ipy + ma.ml.ogp())
                End If
            End If
        ElseIf iqg = 9 Then
            If Dir(ipy + ma.ml.ogq()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogq())
                Else
                    Kill(ipy + ma.ml.ogq())
                End If
            End If
        ElseIf iqg = 10 Then
            If Dir(ipy + ma.ml.ogr()) = "" Then
            Else
                If ma.mh.FozonHenkoChk2 = True Then
                    File.Delete(ipy + ma.ml.ogr())
                Else
                    ' The last branch pairs 10 with ogr, just as the first chain pairs it with
                    ' ogh, so adding a slot means adding a branch to both chains.
                    Kill(ipy + ma.ml.ogr())
                End If
            End If
        End If

    End Sub

#End Region

End Class
