''' <summary>
''' Turns semicolon-delimited license lines into objects whose string fields hold one account's
''' blacklist status, activation counts, contact details and PC details. ReadLicense fills the
''' fields of one instance by position from a single line. LoadLicenseToClass calls it once for each
''' line and appends each result to Licenses.
''' </summary>
Public Class LicenseClass
    'Security & Blacklist
    Public Blacklisted As String
    Public ReasonOfBL As String
    Public ActivationSoFar As String
    Public ActivationCapacity As String
    Public JoinDate As String
    Public PaymentMethod As String
    'User's Account
    Public AccName As String
    Public Pass As String
    Public Email As String

    Public Country As String
    Public City As String
    Public StreetAddress As String
    Public ZipCode As String
    Public LandlineNum As String
    Public MobileNum As String
    'PC Info
    Public Edition As String
    Public EditionName As String
    Public ComputerName As String
    Public OSName As String
    Public OSVersion As String
    Public Language As String
    Public IsUpgradeOfPreviousVersion As String 'True/False
    Public Other As String

    Public Sub ReadLicense(LineData As String)
        ' If a line has fewer than 23 fields, each missing index raises an error that is skipped,
        ' so those fields keep their previous values, which is Nothing on a new instance.
        On Error Resume Next
        With LineData
            Dim strSplit() As String
            ' Fields are read by position, so "No;;0;3" sets Blacklisted to "No", ReasonOfBL to ""
            ' and ActivationSoFar to "0"; a semicolon inside any value shifts every later field.
            strSplit = .Split(";"c)
            Blacklisted = strSplit(0)
            ReasonOfBL = strSplit(1)

            ActivationSoFar = strSplit(2)
            ActivationCapacity = strSplit(3)
            JoinDate = strSplit(4)
            PaymentMethod = strSplit(5)
            AccName = strSplit(6)
            ' The password is the only field passed through DecypherToText, using
            ' CypherEncryptionNum; every other field is stored exactly as split.
            Pass = DecypherToText(strSplit(7), CypherEncryptionNum)
            Email = strSplit(8)

            Country = strSplit(9)
            City = strSplit(10)
            StreetAddress = strSplit(11)
            ZipCode = strSplit(12)
            LandlineNum = strSplit(13)
            MobileNum = strSplit(14)

            Edition = strSplit(15)
            EditionName = strSplit(16)
            ComputerName = strSplit(17)
            OSName = strSplit(18)
            OSVersion = strSplit(19)
            Language = strSplit(20)
            IsUpgradeOfPreviousVersion = strSplit(21)
            Other = strSplit(22)
        End With
    End Sub

    Public Shared Sub LoadLicenseToClass(ByVal strLicense() As String)
        Dim adv As LicenseClass
        For i As Integer = 0 To strLicense.Length - 1
            ' Each line gets its own instance, and calling this again adds to Licenses rather than
            ' replacing what is already there.
            adv = New LicenseClass
            adv.ReadLicense(strLicense(i))
            Licenses.Add(adv)
        Next
    End Sub
End Class
