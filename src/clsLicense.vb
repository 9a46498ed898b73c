' Decides whether a license key file next to the running assembly is valid and records which tier
' it matches. checkKey reads the first line of the file as the key and the following non-empty
' lines as a comment. It then compares the key with the MD5 hex digest of C_KEY_STRING joined to
' each tier name; the first match sets LicenseName and LicenseComment. Once a name is set, later
' calls return True at once. When the check flag equals "NO", the file is skipped and a fixed free
' license is recorded.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Public Class clsLicense
	'  ※ 学習用モード判定
	'（"YES"であること）
	Const C_LICENSE_CHECK_FLG As String = "YES"

	Private m_bLicenseCheck As Boolean
	Const C_KEY_STRING As String = "ExcelTools"
	''' <summary>
	''' Looked up in the directory of the executing assembly, not in the current directory.
	''' </summary>
	Const C_KEY_FILE As String = "ExcelTools.lic"
	Const C_LICANSE_NAME_USER As String = "ExcelTools_Single" '１ユーザーライセンス
	Const C_LICANSE_NAME_USER_10 As String = "ExcelTools_10User" '10ユーザーライセンス
	Const C_LICANSE_NAME_USER_20 As String = "ExcelTools_20User" '20ユーザーライセンス
	Const C_LICANSE_NAME_USER_Infinity As String = "ExcelTools_Infinity" 'NユーザーライセンスはC_LICANSE_NAME_USERを有効

	Private m_strLicenseName As String = ""
	Private m_strLicenseComment As String = ""
	
	Public ReadOnly Property LicenseName() As String
		Get
			Return m_strLicenseName
		End Get
	End Property
	
	Public ReadOnly Property LicenseComment() As String
		Get
			Return m_strLicenseComment
		End Get
	End Property
	
	''' <summary>
	''' The result of checkKey is discarded here; callers read LicenseName, which stays empty when
	''' no tier matched.
	''' </summary>
	Public Sub New()
		'  ※ 鍵のチェック
		checkKey()
	End Sub
	
	''' <summary>
	''' Returns False when the file is missing or no tier matches, and True for an existing name, a
	''' match or the free mode.
	''' </summary>
	Friend Function checkKey() As Boolean
		'戻り値：チェック結果（TRUE:OK / FALSE:NG）
		If m_strLicenseName <> "" Then
			Return True
		End If
		If Not (C_LICENSE_CHECK_FLG.Equals("NO")) Then
			'通常モード

			Dim bResut As Boolean = False

			Dim strKeyFileName As String = C_KEY_FILE
			Dim strDate As String = ""
			Dim strKeyString As String
			Dim strComment As String = ""
			strKeyString = ""
			Dim strFirst As String

			' 望ましくない。
			Dim oMeAsm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
			Dim oAsmInfo As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(oMeAsm.Location)

			strFirst = System.IO.Path.GetDirectoryName(oAsmInfo.FileName)
			' A directory without a trailing backslash gets one before the file name is appended.
			If Not (strFirst.Substring(strFirst.Length - 1, 1).Equals("\")) Then
				strFirst = strFirst & "\"
			End If
			strKeyFileName = strFirst & strKeyFileName

			If System.IO.File.Exists(strKeyFileName) Then
				'ライセンスキーが存在するので内容をチェック
				Try
					Dim oRdr As System.IO.StreamReader
					Dim strTemp As String

					'鍵と代表者名を取得
					oRdr = New System.IO.StreamReader(strKeyFileName, System.Text.Encoding.Default)
					' The first line is the key; an empty file gives Nothing, which matches no
					' digest.
					strKeyString = oRdr.ReadLine
					Do While (True)
						strTemp = oRdr.ReadLine
						' Stops at the first empty line or at end of file, since a Nothing line
						' equals "" here; lines "A", "B", "" give the comment "A" & vbCrLf & "B".
						If strTemp = "" Then
							Exit Do
						End If
						If Not (strComment = "") Then
							strComment = strComment & vbCrLf
						End If
						strComment = strComment & strTemp
						
					Loop
					oRdr.Close()
				Catch ex As Exception

				End Try

				'１ユーザーライセンス
				If strKeyString = getKeyData(C_KEY_STRING & C_LICANSE_NAME_USER) Then
					m_strLicenseName = C_LICANSE_NAME_USER
					m_strLicenseComment = strComment
					bResut = True
					'10ユーザーライセンス
				ElseIf strKeyString = getKeyData(C_KEY_STRING & C_LICANSE_NAME_USER_10) Then
					m_strLicenseName = C_LICANSE_NAME_USER_10
					m_strLicenseComment = strComment
					bResut = True
					'20ユーザーライセンス
				ElseIf strKeyString = getKeyData(C_KEY_STRING & C_LICANSE_NAME_USER_20) Then
					m_strLicenseName = C_LICANSE_NAME_USER_20
					m_strLicenseComment = strComment
					bResut = True
					'Nユーザーライセンス
				ElseIf strKeyString = getKeyData(C_KEY_STRING & C_LICANSE_NAME_USER_Infinity) Then
					m_strLicenseName = C_LICANSE_NAME_USER_Infinity
					m_strLicenseComment = strComment
					bResut = True
				Else
					bResut = False
				End If

			End If
			Return bResut
		Else
			m_strLicenseName = "Free"
			m_strLicenseComment = "ご利用ありがとうございます。"
			Return True
		End If
	End Function

	'''=========================================================
	''' <summary>一方向ハッシュ関数にてライセンスキーを生成</summary>
	'''=========================================================
	Private Function getKeyData(ByVal pstrKeyString As String) As String

		'一方向ハッシュ変換関数
		Dim strResult = ""
		Try
			Dim md5 As System.Security.Cryptography.MD5CryptoServiceProvider = New System.Security.Cryptography.MD5CryptoServiceProvider()
			Dim src() As Byte = System.Text.Encoding.ASCII.GetBytes( _
									pstrKeyString)

			'ハッシュ計算を行う
			Dim dest() As Byte = md5.ComputeHash(src)
			Dim result As System.Text.StringBuilder = New System.Text.StringBuilder()

			For Each b As Byte In dest
				'x2は16進数に変換する書式指定 
				result.Append(b.ToString("x2"))
			Next

			Return result.ToString()
		Catch ex As Exception
			Return "error"
		End Try


	End Function
End Class
