' Starts and drives one late-bound Excel instance through COM and reads sheet lists from
' workbooks. createApp creates the application only once, records its DisplayAlerts,
' FeatureInstall, EnableEvents and AutomationSecurity values in m_tAP設定環境 before muting them, and
' notes the newest EXCEL process. closeApp writes the recorded values back, quits, releases the
' COM object and then ends that noted process. The file-based getシート一覧 calls createApp itself but
' leaves the instance running, so closeApp or Dispose must follow it. Settings tied to a version
' are gated on the major version parsed from Version.
Option Strict Off
Option Explicit On 
Public Class clsLibExcel
	Implements IDisposable

	Private Const C_APP_NAME As String = "Excel.Application"
	
	''' <summary>
	''' Nothing means no instance exists; createApp and closeApp both test this before acting.
	''' </summary>
	Private m_oApp As Object
	Private m_tAP設定環境 As T_AP設定環境
	''' <summary>
	''' Holds the values Excel had before createApp changed them, so closeApp can put the same
	''' values back.
	''' </summary>
	Private Structure T_AP設定環境
		Dim aryVer() As String
		Dim DisplayAlerts As Boolean
		Dim FeatureInstall As Integer
		Dim EnableEvents As Boolean
		Dim AutomationSecurity As Integer
	End Structure
	
	''' <summary>
	''' The EXCEL process that closeApp ends after quitting; Nothing when none was found, in which
	''' case exitProcess returns at once.
	''' </summary>
	Private m_oAppProcess As System.Diagnostics.Process
	
	Public Function getAppObject() As Object
		Return m_oApp
	End Function
	
	''' <summary>
	''' Returns True straight away when an instance exists; on any exception it shows the error text
	''' and returns False.
	''' </summary>
	Public Function createApp() As Boolean
		Try
			'アプリケーションオブジェリクスの生成
			If Not (m_oApp Is Nothing) Then
				'すでに生成済み
				Return True
			End If
			m_oApp = CreateObject(C_APP_NAME)
			
			'アプリケーションの環境設定を初期化・記録
			With m_tAP設定環境
				'バージョンを取得
				.aryVer = CStr(m_oApp.Version).Split("."c)
				'警告メッセージ表示
				.DisplayAlerts = m_oApp.DisplayAlerts
				m_oApp.DisplayAlerts = False
				'呼び出した時に[Microsoft Excel 初回実行時のセットアップ]ダイアログボックスが表示されないようにする。
				'  ※ Excel 2000以降の場合
				If CInt(.aryVer(0)) >= 9 Then
					.FeatureInstall = m_oApp.FeatureInstall
					m_oApp.FeatureInstall = 0
				End If
				'イベント実行
				.EnableEvents = m_oApp.EnableEvents
				m_oApp.EnableEvents = False
				'セキュリティの警告を無効に変更
				'   Excel2002以降
				If CInt(.aryVer(0)) >= 10 Then
					.AutomationSecurity = m_oApp.AutomationSecurity
					m_oApp.AutomationSecurity = 3 'msoAutomationSecurityForceDisable
				End If
			End With
			' Taken right after creation, when the newest EXCEL process by start time is the one
			' just created.
			m_oAppProcess = getProcess("EXCEL")
		Catch ex As Exception
			MsgBox("EXCEL初期化エラー：" & ex.ToString)
			Return False
		End Try
		
		Return True
		
	End Function
	
	''' <summary>
	''' Does nothing when no instance exists, so a second call after a successful close has no
	''' effect.
	''' </summary>
	Public Function closeApp() As Boolean
		'アプリケーションオブジェクトの解放
		If Not (m_oApp Is Nothing) Then
			' Errors while restoring settings or quitting are swallowed; the Finally still
			' releases the COM object and clears the field.
			Try
				'環境設定を復元
				With m_tAP設定環境
					m_oApp.DisplayAlerts = .DisplayAlerts
					If CInt(.aryVer(0)) >= 9 Then
						m_oApp.FeatureInstall = .FeatureInstall
					End If
					m_oApp.EnableEvents = .EnableEvents
					If CInt(.aryVer(0)) >= 10 Then
						m_oApp.AutomationSecurity = .AutomationSecurity
					End If
				End With
				'終了処理実行
				m_oApp.Quit()
			Catch
			Finally
				'※ これを実行していることにより、EXCELプロセスが２つ起動している状態からEXCELの保存ダイアログボックスに対する応答が可能になる。
				CLib.s_ReleaseComObject(m_oApp)
				m_oApp = Nothing
				
			End Try
			' Runs after the COM reference is released, so the process is examined only once this
			' object no longer holds Excel.
			exitProcess(m_oAppProcess)
		End If
	End Function
	
	''' <summary>
	''' createApp must have succeeded first; before that aryVer is Nothing and this throws.
	''' </summary>
	Public Function getVersion() As Integer
		'バージョン情報の取得
		getVersion = CInt(m_tAP設定環境.aryVer(0))
	End Function


	'''=========================================================
	''' <summary>EXCELがインストールされているか調べる</summary>
	'''=========================================================
	Public Function IsAppInstall() As Hashtable

		' Maps ".XLS" to the ProgID when that ProgID is registered; otherwise the table comes back
		' empty.
		Dim hs As New Hashtable

		'2000
		Const LIB_NAME As String = "Excel.Application"
		If System.Type.GetTypeFromProgID(LIB_NAME) IsNot Nothing Then
			'登録されています。
			hs.Add(".XLS", LIB_NAME)
		End If

		Return hs
	End Function

	Public Function getProcess(ByVal psName As String) As System.Diagnostics.Process
		Dim ary() As System.Diagnostics.Process = Nothing
		Dim dtPre As Date
		Dim objProcess As System.Diagnostics.Process = Nothing
		Dim dtThis As Date

		' The string becomes a Date through implicit conversion, giving a baseline that any
		' running process started after.
		dtPre = "1900/01/01"

		' An exception, for example while reading StartTime, ends the scan and returns the newest
		' process found so far, or Nothing.
		Try
			ary = System.Diagnostics.Process.GetProcessesByName(psName)    'プロセス名を指定する
			For Each p As System.Diagnostics.Process In ary
				'プロセスの起動時間
				dtThis = p.StartTime
				If dtThis > dtPre Then
					dtPre = dtThis
					objProcess = p
				End If
			Next
		Catch ex As Exception
		End Try
		Return objProcess
	End Function
	''' <summary>
	''' Waits 100 ms, then asks a responding process to close its main window and polls up to 3
	''' seconds before killing it; an unresponsive process is killed at once. Every failure is
	''' swallowed.
	''' </summary>
	Public Sub exitProcess(ByVal pobjProcess As System.Diagnostics.Process)

		If pobjProcess Is Nothing Then
			Return
		End If

		Try
			' Forces a collection so COM wrappers that are no longer referenced are collected
			' before the process is checked.
			System.GC.Collect()

			With pobjProcess
				If .HasExited = False Then
					System.Windows.Forms.Application.DoEvents()
					System.Threading.Thread.Sleep(100)
					If .Responding = True Then
						'まだレスポンスがある場合はクローズメッセージをだす
						.CloseMainWindow()
						Dim dtEnd As Date = System.DateTime.Now.AddMilliseconds(3000)    '3秒

						' Polls HasExited continuously with no pause until the process exits or
						' the 3-second deadline passes.
						Do While (True)
							If .HasExited = True Then
								Exit Do
							Else
								If System.DateTime.Now > dtEnd Then
									.Kill()
									System.Threading.Thread.Sleep(1000)
									Exit Do
								End If
							End If
						Loop
					Else
						.Kill()
						System.Threading.Thread.Sleep(1000)
					End If
				End If
			End With
		Catch ex As Exception
		End Try
		Return
	End Sub


	'''=========================================================
	''' <summary>EXCELからシート一覧一覧の取得</summary>
	Public Function getシート一覧(ByVal pstrFileName As String, ByVal pb隠しシート取得 As Boolean) As System.Collections.ArrayList
		Dim objApp As Object
		Dim objBook As Object = Nothing
		Dim objSheet As Object = Nothing
		Dim bBookOpen As Boolean = True
		Dim alシート一覧 As New System.Collections.ArrayList
		Dim shinfo As XlSheetInfo


		If pstrFileName.Equals("") Then
			Return alシート一覧
		End If
		If System.IO.File.Exists(pstrFileName) = False Then
			'ファイルがない
			Return alシート一覧
		End If

		Try
			If createApp() = False Then
				Return alシート一覧
			End If
			objApp = getAppObject()

			Dim strAbsFileName As Object = System.IO.Path.GetFullPath(pstrFileName)

			objBook = objApp.Workbooks.Open(FileName:=strAbsFileName, _
											UpdateLinks:=0, _
											ReadOnly:=True, _
											IgnoreReadOnlyRecommended:=True)
			If objBook Is Nothing Then
				MsgBox("ファイルを開けませんでした。" & vbCrLf & "[" & strAbsFileName & "]")
				Return alシート一覧
			End If
			For Each objSheet In objBook.Worksheets
				' With the flag set every worksheet is listed; otherwise only sheets whose Visible
				' value equals True are listed.
				If (pb隠しシート取得 = True) Or (objSheet Is Nothing = False And objSheet.Visible = True) Then
					shinfo.FileName = objBook.Name
					shinfo.DirName = objBook.Path
					shinfo.SheetName = objSheet.Name
					shinfo.Visible = (objSheet.Visible = True)
					alシート一覧.Add(shinfo)
				End If
			Next
		Catch ex As Exception
			MsgBox("エラー：" & ex.ToString)
		Finally
			' The inner Finally releases the sheet and book even when marking or closing the book
			' throws.
			Try
				CLib.s_ReleaseComObject(objSheet)
				If (objBook Is Nothing) = False Then
					objBook.Saved = True
					objBook.Close(SaveChanges:=False)
				End If
			Catch ex As Exception
				CLib.s_ReleaseComObject(objSheet)
				CLib.s_ReleaseComObject(objBook)
			Finally
				CLib.s_ReleaseComObject(objSheet)
				CLib.s_ReleaseComObject(objBook)
			End Try
		End Try
		Return alシート一覧

	End Function

	'''=========================================================
	''' <summary>EXCELからシート一覧一覧の取得</summary>
	Public Function getシート一覧(ByVal poBook As Object, ByVal pb隠しシート取得 As Boolean) As System.Collections.ArrayList
		Dim objSheet As Object = Nothing
		Dim alシート一覧 As New System.Collections.ArrayList
		Dim shinfo As XlSheetInfo

		Try
			For Each objSheet In poBook.Worksheets
				Try
					If (pb隠しシート取得 = True) Or (objSheet Is Nothing = False And objSheet.Visible = True) Then
						With shinfo
							.FileName = poBook.Name
							.DirName = poBook.Path
							.SheetName = objSheet.Name
							.Visible = (objSheet.Visible = True)
						End With
						alシート一覧.Add(shinfo)
					End If
				Catch ex As Exception
				End Try
			Next
		Catch ex As Exception
			MsgBox("エラー：" & ex.ToString)
		End Try
		Return alシート一覧
	End Function


	Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

	''' <summary>
	''' closeApp runs only on the first call; the disposing flag is not consulted.
	''' </summary>
	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		If Not Me.disposedValue Then
			Me.closeApp()
		End If
		Me.disposedValue = True
	End Sub

	' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
	Public Sub Dispose() Implements IDisposable.Dispose
		' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
		Dispose(True)
		' Nothing here overrides Finalize, so Excel is closed only when Dispose is called
		' explicitly.
		GC.SuppressFinalize(Me)
	End Sub
End Class
