Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both the normal and the simple bearing-capacity buttons run this handler.
    ''' </summary>
    Private Sub Button地耐力登録8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button地耐力登録8.Click, Button簡易地耐力登録8.Click
        Dim sdai As String
        Dim ff As String = ""

        sdai = ""

        If MessageBox.Show(ma.ml.npz(), _
                           ma.ml.kfm(), _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                           MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Val reads blank or non-numeric text as 0, as the weight calculation reads these boxes.
        ma.mh.ChitairyokuKankyo(80) = Val(Textベタ基礎外立厚.Text)
        ma.mh.ChitairyokuKankyo(81) = Val(Textベタ基礎外立高.Text)
        ma.mh.ChitairyokuKankyo(82) = Val(Textベタ基礎内立厚.Text)
        ma.mh.ChitairyokuKankyo(83) = Val(Textベタ基礎内立高.Text)
        ma.mh.ChitairyokuKankyo(84) = Val(Textベタ基礎厚.Text)
        ma.mh.ChitairyokuKankyo(85) = Val(Textベタ基礎コン重.Text)
        ma.mh.ChitairyokuKankyo(86) = Val(Textベタ基礎外立厚下.Text)
        ma.mh.ChitairyokuKankyo(87) = Val(Textベタ基礎外立高下.Text)


        sdai = ma.mh.KihonFolder & ma.ml.nhb()
        ' The file must be removed first because opening in Binary mode does not truncate, so
        ' bytes from a longer old file would remain at the end.
        ff = Dir(sdai, vbNormal)
        If ff <> "" Then
            If ma.mh.FozonHenkoChk2 = True Then
                System.IO.File.Delete(sdai)
            Else
                Kill(sdai)
            End If
        End If

        iqa = FreeFile()

        FileOpen(iqa, sdai, OpenMode.Binary, OpenAccess.Write)
        ' Both arrays go into one file, Kankyo first and then Siyo, so the reader must load them
        ' in the same order.
        FilePut(iqa, ma.mh.ChitairyokuKankyo)
        FilePut(iqa, ma.mh.ChitairyokuSiyo)
        FileClose(iqa)

    End Sub

    Private Sub Button地耐力登録9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button地耐力登録9.Click
        Dim sdai As String
        Dim ff As String = ""

        sdai = ""

        If MessageBox.Show(ma.ml.npy(), _
                           ma.ml.kfm(), _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                           MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then Exit Sub

        ma.mh.ChitairyokuKankyo(90) = Val(Text布基礎立壁厚.Text)
        ma.mh.ChitairyokuKankyo(91) = Val(Text布基礎立壁高1.Text)
        ma.mh.ChitairyokuKankyo(92) = Val(Text布基礎立壁高2.Text)
        ma.mh.ChitairyokuKankyo(93) = Val(Text布基礎ベース巾.Text)
        ma.mh.ChitairyokuKankyo(94) = Val(Text布基礎コン重.Text)
        ma.mh.ChitairyokuKankyo(95) = Val(Text布基礎土コン重.Text)
        ma.mh.ChitairyokuKankyo(96) = Val(Text布基礎単位重.Text)

        sdai = ma.mh.KihonFolder & ma.ml.nhb()
        ff = Dir(sdai, vbNormal)
        If ff <> "" Then
            If ma.mh.FozonHenkoChk2 = True Then
                System.IO.File.Delete(sdai)
            Else
                Kill(sdai)
            End If
        End If

        iqa = FreeFile()

        FileOpen(iqa, sdai, OpenMode.Binary, OpenAccess.Write)
        FilePut(iqa, ma.mh.ChitairyokuKankyo)
        FilePut(iqa, ma.mh.ChitairyokuSiyo)
        FileClose(iqa)

    End Sub

    Private Sub Button地耐力登録10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button地耐力登録10.Click
        Dim sdai As String
        Dim ff As String = ""

        sdai = ""

        ' Unlike the other two buttons, the default answer here is No.
        If MessageBox.Show(ma.ml.npx(), _
                           ma.ml.kfm(), _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                           MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Val never throws here: it reads the leading number and ignores the rest, so "12.5kg"
        ' stores 12.5, and blank text stores 0.
        ma.mh.ChitairyokuKankyo(26) = Val(Text太陽Ｐ荷重1.Text)

        sdai = ma.mh.KihonFolder & ma.ml.nhb()
        ff = Dir(sdai, vbNormal)
        If ff <> "" Then
            If ma.mh.FozonHenkoChk2 = True Then
                System.IO.File.Delete(sdai)
            Else
                Kill(sdai)
            End If
        End If

        iqa = FreeFile()

        FileOpen(iqa, sdai, OpenMode.Binary, OpenAccess.Write)
        FilePut(iqa, ma.mh.ChitairyokuKankyo)
        FilePut(iqa, ma.mh.ChitairyokuSiyo)
        FileClose(iqa)

    End Sub

End Class
