''' <summary>
''' Looks for another running process with this program's process name and brings its main window to
''' the front. ShowPrevProcess returns True after restoring and activating the first such process,
''' and False when only the current one is found.
''' </summary>
Public Class clsMyProcess
	Private Const SW_NORMAL As Integer = 1

	Private Declare Auto Function ShowWindow Lib "USER32.DLL" _
		(ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Integer
	Private Declare Auto Function SetForegroundWindow Lib "USER32.DLL" _
		(ByVal hWnd As IntPtr) As Boolean

	'=== 概要 ===
	'起動しているプロセスの確認を行い、同一プロセスが起動していたら
	'起動済みのプロセスを最前面にして表示します
	'
	'====特殊処理=====
	'通常アプリケーションの起動確認は
	'Process.GetProcessesByName(myProcess.MainModule.ModuleName)
	'ですが、VS2005でビルドしたアプリケーションではうまくいかなかったので
	'myProcess.ProcessNameを採用


	''' <summary>
	''' すでに起動中のプロセスを表示する処理
	'''  
	''' </summary>
	''' <remarks></remarks>
	Public Shared Function ShowPrevProcess() As Boolean

		'現在のプロセスを取得
		Dim myProcess As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess()

		'プロセスが存在したら
		Dim myProcessArray As System.Diagnostics.Process()

		'*****************
		' 仕様？は、
		' Process.ProcessName = Process.ProcessName
		' であっても日本語はサポートしていないらしく
		' ファイル名が *.exe に統一されている必要がある
		'*****************


		'今のプロセス名で「すでに実行中」のプロセスを取得
		myProcessArray = System.Diagnostics.Process.GetProcessesByName(myProcess.ProcessName)

		'現在のPIDを取得
		Dim MyPID As Integer = myProcess.Id

		'プロセスがあれば最前面化
		For Each MyProc As System.Diagnostics.Process In myProcessArray
			' GetProcessesByName also returns the current process, so it is skipped by comparing
			' IDs.
			If MyProc.Id <> MyPID Then
				ShowWindow(MyProc.MainWindowHandle, SW_NORMAL)          '元のサイズに戻す
				SetForegroundWindow(MyProc.MainWindowHandle)            '最前面にする
				' Only the first other instance is handled.
				Return True
			End If
		Next

		Return False
	End Function

End Class
