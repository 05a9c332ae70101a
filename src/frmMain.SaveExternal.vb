' Saves program data as an external-step CSV, but only once the app has left its init state. The
' user picks a timestamped file name in the configured folder, SaveEditFile2 writes it, the path
' is passed to FormRename, and frmControl's external-edit flag is reset.
Imports System.IO.Ports
Imports System.Text
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	'App Status

	'External Step Save As
	Private Sub tsmiSaveExt_Click(sender As Object, e As EventArgs) Handles tsmiSaveExt.Click

		If intAppStat = AppStateNum.APP_INIT Then
			Exit Sub
		End If

		' Created outside the Try so that Finally can dispose it even when setup or saving throws.
		Dim dlgFile As SaveFileDialog = New SaveFileDialog
		Try
			''初期設定
			'デフォルトのファイル名
			dlgFile.FileName = "Program Data(External Step)" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".csv"
			'初期表示されるディレクトリ
			dlgFile.InitialDirectory = cpConfig.strFilePath
			'[ファイルの種類]に表示されるフィルタ
			dlgFile.Filter = "Program Data(*.csv)|*.csv"
			'[ファイルの種類]で選択されているフィルタのインデックス
			dlgFile.FilterIndex = 1
			'タイトル
			dlgFile.Title = "Save Program Data with name (External Step)"
			'ディレクトリを記憶するか
			dlgFile.RestoreDirectory = True
			''上書き時に警告
			dlgFile.OverwritePrompt = True
			'存在しないパス名を指定した時に警告
			dlgFile.CheckPathExists = True

			'ダイアログを表示
			If dlgFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
				''ファイル出力
				SaveEditFile2(dlgFile.FileName)
				''フォーム表示変更
				sbProgramFileName.Clear()
				' The buffer is cleared first so it holds only the newly chosen path.
				sbProgramFileName.Append(dlgFile.FileName)
				'ファイル名表示
				FormRename("", sbProgramFileName.ToString)

				''外部ステップ編集時フラグリセット
				frmControl.blnExtEdit = False


			End If
		Catch ex As Exception
			' Any failure, including one from SaveEditFile2, lands here, which leaves the file
			' name and the external-edit flag unchanged.
			MessageBox.Show(ex.Message & " SaveFile:Exception", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Hand)
		Finally
			dlgFile.Dispose()
		End Try

	End Sub


End Class
