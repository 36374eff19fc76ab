Imports System.Xml

''' <summary>
''' Holds the texts read from the key file and the numbers GetDataFromKey unpacks from Key; OrgName3
''' keeps name3 as read, before any demo rewrite.
''' </summary>
Public Structure LicKeyData
    Dim Name1 As String
    Dim Name2 As String
    Dim Name3 As String
    Dim OrgName3 As String
    Dim Key As String
    Dim ProductID As Integer
    Dim Licenses As Integer
    Dim Serial As Integer
    Dim VersionMajor As Integer
    Dim VersionMinor As Integer
End Structure

Public Class Licenser


	Dim _ProductID As Integer
	Dim _KeyFileName As String
	Dim _Licensed As Boolean = False
	Dim _KeyData As LicKeyData
	''' <summary>
	''' Year 1900 means no trial limit, since IsTrialLimited checks only the year.
	''' </summary>
	Dim _TrialLimitDate As Date = New Date(1900, 1, 1)
	Public KeyNotValid As Boolean = False

	Public ReadOnly Property KeyData() As LicKeyData
		Get
			Return _KeyData
		End Get
	End Property

	Public ReadOnly Property IsTrialLimited() As Boolean
		Get
			Return (_TrialLimitDate.Year <> 1900)
		End Get
    End Property
    Public ReadOnly Property IsTrialOver() As Boolean
        Get
            If IsTrialLimited Then
                ' The limit date has no time part, so AddDays(+1) keeps the trial running through
                ' the whole last day until the next midnight.
                Return (Now >= _TrialLimitDate.AddDays(+1))
            Else
                Return False
            End If
        End Get

    End Property
	''' <summary>
	''' With a trial limit, a valid key counts only until the trial ends; the setter writes
	''' _Licensed directly.
	''' </summary>
	Public Property Licensed() As Boolean
		Get
			If IsTrialLimited Then
				If Not IsTrialOver And _Licensed Then
					Return True
                Else
                    Return False
                End If
            Else
                Return _Licensed
            End If
		End Get
		Set(ByVal Value As Boolean)
			_Licensed = Value
		End Set
	End Property

	Sub New(ByVal ProductID As Integer)
		_ProductID = ProductID
		_KeyFileName = ""
		Call Validate()
	End Sub

	Sub New(ByVal ProductID As Integer, ByVal KeyFileName As String)
		_ProductID = ProductID
		_KeyFileName = KeyFileName
		Call Validate()
	End Sub

	''' <summary>
	''' Parses the trial date from the remaining ten characters of Name3 as day at 0-1, month at 3-4
	''' and year at 6-9, without checking the separators; any parse failure is swallowed and leaves
	''' no limit.
	''' </summary>
	Private Sub Validate()
		Call Load(_KeyFileName)

		Try
			If _KeyData.Name3.Trim.EndsWith("----time-limited----") Then
                Dim strLimt = _KeyData.Name3.Trim.Replace("----time-limited----", "")
                If strLimt.Length = 10 Then
                    _TrialLimitDate = New Date(CInt(strLimt.Substring(6, 4)), CInt(strLimt.Substring(3, 2)), CInt(strLimt.Substring(0, 2)))
                End If
            End If
		Catch ex As Exception

		End Try

	End Sub

    ''' <summary>
    ''' Only a top-level "license" element is read, with child names matched case-sensitively, and a
    ''' repeated child overwrites the earlier one. Unpacking and validation run even after a failed
    ''' load, and that includes an empty file name; Validate ignores the returned flag.
    ''' </summary>
    Private Function Load(ByVal strFileName As String) As Boolean
        Dim retVal As Boolean = True
        Dim KeyFile As New XmlDocument
        Try
            KeyFile.Load(strFileName)
            For Each Node As XmlNode In KeyFile.ChildNodes
                If Node.NodeType = XmlNodeType.Element Then
                    If Node.Name.Equals("license") Then
                        For Each keyNode As XmlNode In Node.ChildNodes
                            If keyNode.NodeType = XmlNodeType.Element Then
                                If keyNode.Name.Equals("name1") Then
                                    _KeyData.Name1 = keyNode.InnerText
                                ElseIf keyNode.Name.Equals("name2") Then
                                    _KeyData.Name2 = keyNode.InnerText
                                ElseIf keyNode.Name.Equals("name3") Then
                                    _KeyData.Name3 = keyNode.InnerText
                                    _KeyData.OrgName3 = _KeyData.Name3 'original org3 merken
                                    ' The rewritten Name3, marker included, is the text hashed in
                                    ' CalcNameHash and tested in Validate.
                                    If _KeyData.Name3.StartsWith("Full Demo until : ") Then
                                        _KeyData.Name3 = _KeyData.Name3.Replace("Full Demo until : ", "").Trim & "----time-limited----"
                                    End If
                                ElseIf keyNode.Name.Equals("regkey") Then
                                    _KeyData.Key = keyNode.InnerText
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            retVal = False
        End Try
        Call GetDataFromKey()
        Call ValidateKey()
        Return retVal
    End Function

    Private Sub ValidateKey()
        _Licensed = False
        Try
            ' Only the first 15 characters are compared, ignoring case, so the trailing version
            ' digits matter only through the hash.
            If _KeyData.ProductID = _ProductID AndAlso String.Compare(GetKeyFromData(), 0, _KeyData.Key, 0, 15, True) = 0 Then
                _Licensed = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Key positions 5-6 hold the product in hex, 7-8 plus 10-13 a six-digit hex number, and 15-18
    ''' the version. A decoded 300042 gives 3 licenses and serial 42, and a version of 2005 gives
    ''' major 2, minor 5. Unreadable parts become zero.
    ''' </summary>
    Private Sub GetDataFromKey()
        Dim str As String
        Try
            str = _KeyData.Key.Substring(5, 2)
            _KeyData.ProductID = Convert.ToInt32(str, 16)
        Catch ex As Exception
            _KeyData.ProductID = 0
        End Try
        Try
            str = _KeyData.Key.Substring(7, 2) & _KeyData.Key.Substring(10, 4)
            _KeyData.Licenses = Convert.ToInt32(str, 16)
        Catch ex As Exception
            _KeyData.Licenses = 0
        End Try
        _KeyData.Serial = _KeyData.Licenses Mod 100000
        _KeyData.Licenses \= 100000
        Try
            str = _KeyData.Key.Substring(15, 4)
            _KeyData.VersionMajor = Convert.ToInt32(str, 16)
        Catch ex As Exception
            _KeyData.VersionMajor = 0
        End Try
        _KeyData.VersionMinor = _KeyData.VersionMajor Mod 1000
        _KeyData.VersionMajor \= 1000
    End Sub

    Private Function GetKeyFromData() As String
        Dim tmp1, tmp2 As Integer
        tmp1 = _KeyData.Licenses * 100000 + _KeyData.Serial
        tmp2 = _KeyData.VersionMajor * 1000 + _KeyData.VersionMinor
        ' The string is hash, dash, two product digits and six digits; Insert(9) splits those six
        ' after two, matching the positions GetDataFromKey reads.
        Return (CalcNameHash() & "-" & _KeyData.ProductID.ToString("X2") & tmp1.ToString("X6")).Insert(9, "-") & "-" & tmp2.ToString("X4")
    End Function

    Private Function CalcNameHash() As String
        Dim tmpET, tmpCT, hash As Integer
        ' Adding 10 keeps the divisor nonzero when Licenses is zero.
        hash = _KeyData.ProductID Xor (_KeyData.Serial \ (_KeyData.Licenses + 10)) Xor ((_KeyData.VersionMajor * 1000 + _KeyData.VersionMinor) \ 10)
        ' Name2 and Name3 are inserted at 30 and 60 into padded Name1, and the loop XORs products
        ' of character pairs over the first 90 characters only.
        Dim tmpStr As String = _KeyData.Name1.PadRight(90, Convert.ToChar(" "))
        tmpStr = tmpStr.Insert(30, _KeyData.Name2)
        tmpStr = tmpStr.Insert(60, _KeyData.Name3)
        For n As Integer = 0 To 44
            tmpET = Convert.ToInt32(tmpStr(2 * n))
            tmpCT = Convert.ToInt32(tmpStr(2 * n + 1))
            hash = hash Xor ((tmpET And 255) * (tmpCT And 255))
        Next n
        Return hash.ToString("X4")
    End Function

End Class
