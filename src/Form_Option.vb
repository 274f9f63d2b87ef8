''' <summary>
''' Shows and stores the language choice and a startup checkbox. Load copies the saved settings into
''' the radio buttons and checkbox, OK writes the chosen values back, and Cancel just closes the
''' form. The checkbox also sets a shared flag in Variable every time it changes.
''' </summary>
Public Class Form_Option

    Private Sub Form_Option_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.SM

        '言語設定
        If My.Settings.Language = "AUTO" Then
            Rbtn_Lang_auto.Checked = True
        ElseIf My.Settings.Language = "ja-JP" Then
            Rbtn_Lang_ja.Checked = True
        ElseIf My.Settings.Language = "en-US" Then
            Rbtn_Lang_en.Checked = True
        Else
            '初期値
            Rbtn_Lang_auto.Checked = True
        End If

        '起動時の動作
        Cbx_Settig.Checked = My.Settings.Cbx_Settig

    End Sub

    Private Sub Btn_Option_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Option_OK.Click

        Dim chg_lang As String

        ' ラジオボタンで選択された言語をチェック
        If Rbtn_Lang_auto.Checked = True Then
            chg_lang = "AUTO"
        ElseIf Rbtn_Lang_ja.Checked = True Then
            chg_lang = "ja-JP"
        ElseIf Rbtn_Lang_en.Checked = True Then
            chg_lang = "en-US"
        Else
            chg_lang = "AUTO"
        End If

        ' This is assigned on every OK, but the explicit Save below runs only when the language
        ' differs from the stored one.
        My.Settings.Cbx_Settig = Cbx_Settig.Checked

        ' 言語を変更するか？
        If chg_lang = My.Settings.Language Then
        Else
            MsgBox(My.Resources.LangChange)
            ' 言語の設定を反映し、保存
            My.Settings.Language = chg_lang
            My.Settings.Save()
        End If

        ' オプション設定ウィンドウを閉じる
        Close()


    End Sub

    Private Sub Btn_Option_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Option_Cancel.Click

        ' オプション設定ウィンドウを閉じる
        Close()

    End Sub

    Private Sub Cbx_Settig_CheckedChanged(sender As Object, e As EventArgs) Handles Cbx_Settig.CheckedChanged

        ' This runs on each toggle, including when Load sets Checked from settings, so the shared
        ' flag follows the box at once and Cancel leaves it as it was last set.
        If Cbx_Settig.Checked = True Then
            'チェックボックスが選択されればフラグをTrue
            Variable.flag_SELF_CALIBRATION_Check = True
        Else
            Variable.flag_SELF_CALIBRATION_Check = False
        End If

    End Sub
End Class
