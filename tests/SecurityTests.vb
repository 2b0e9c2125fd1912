' Round-trips values through SecurityIncludeM's encoders and licence key file, and through
' StringCipher. The key routines are private, so they are reached through TestEnv.CallPrivate and
' TestEnv.SetPrivate. Each test's module state is snapshotted and restored with TestEnv.Keep.
Imports MeterBillingMgr

''' <summary>The licence engine's ciphers and its key: they must keep decoding what they encode.</summary>
Public Class SecurityTests
    Implements IDisposable
    Private ReadOnly mKeep As IDisposable

    Public Sub New()
        TestEnv.Ready()
        mKeep = TestEnv.Keep()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mKeep.Dispose()
    End Sub

    <Fact>
    Public Sub DoEncode_DeCode_RoundTrip_AndTrialCodeKeepsPositions2And4()
        ' With key "3", each letter moves three places on, A to D through J to M; DeCode with "N"
        ' and True moves them back.
        Dim enc As String = SecurityIncludeM.DoEncode("ABCDEFGHIJ", "3")
        Assert.Equal("DEFGHIJKLM", enc)
        Assert.Equal("ABCDEFGHIJ", SecurityIncludeM.DeCode(enc, "3", "N", True))
        ' A 16-character trial code carries positions 2 and 4 uncoded.
        Dim code16 As String = "D1F2HIJKLMNOPQRS"
        ' Called with False on the 16-character code, positions 2 and 4 ("1" and "2") come out
        ' unchanged while the rest move back three.
        Assert.Equal("A1C2EFGHIJKLMNOP", SecurityIncludeM.DeCode(code16, "3", "N", False))
    End Sub

    <Theory>
    <InlineData("Acme Water Co-op (Main St.)")>
    <InlineData("N")>
    Public Sub EncodeCust_DeCodeCust_RoundTrip(name As String)
        Dim enc As String = SecurityIncludeM.EncodeCust(name)
        ' Both names give 128 characters, with the name's length as two digits at positions
        ' 122-123 and the name not readable from position 4.
        Assert.Equal(128, enc.Length)
        Assert.Equal(Format(Len(name), "00"), Mid(enc, 122, 2))
        Assert.NotEqual(name, Mid(enc, 4, Len(name)))
        Assert.Equal(name, SecurityIncludeM.DeCodeCust(enc))
    End Sub

    <Fact>
    Public Sub EncodeCust_DeCodeCust_99CharacterName()
        ' 99 is the most that the two-digit length can hold; the final "Z" shows the last
        ' character survives.
        Dim name As String = New String("x"c, 98) & "Z"
        Assert.Equal(name, SecurityIncludeM.DeCodeCust(SecurityIncludeM.EncodeCust(name)))
    End Sub

    ''' <summary>
    ''' The key made by SetUpKey, written by CreateAPFileReg and read back by CheckAPData: edition, product and trial
    ''' survive; a trial of N periods has N*10 days, then 2 days of grace, then it is expired.
    ''' </summary>
    <Theory>
    <InlineData("X", 0, 107, 0)>
    <InlineData("T", 10, -10207, 20)>
    <InlineData("T", 32, -9987, -2)>
    <InlineData("T", 33, -9999, -30)>
    Public Sub SetUpKey_CheckAPData_TrialDaysAndGrace(trial As String, daysSinceInstall As Integer, expectedRet As Integer, expectedDaysLeft As Integer)
        TestEnv.Ready()
        Dim key As String = TestEnv.CallPrivate("SecurityIncludeM", "SetUpKey", "7", "MBM123", trial, "3", "", Nothing, "0", False, "")
        ' A GUID in the file name keeps each theory case's key file apart in the working folder.
        Dim ffn As String = Path.Combine(TestEnv.WF, "ap" & Guid.NewGuid().ToString("N") & ".dat")
        Assert.True(TestEnv.CallPrivate("SecurityIncludeM", "CreateAPFileReg", key, ffn, False, "MBM123", False, False, True, 0S, Nothing))
        Dim coded As String = File.ReadAllLines(ffn)(0)
        Assert.NotEqual(key, coded)
        ' Moving dtFileCreateDate back ages the install. With 3 periods of 10 days, 10 days in
        ' leaves 20, 32 days is 2 past the end but inside the grace, and 33 is past the grace.
        TestEnv.SetPrivate("SecurityIncludeM", "dtFileCreateDate", Today.AddDays(-daysSinceInstall))
        ' The outputs come back ByRef; skey, prod and the one-character values are passed
        ' pre-filled with spaces to those widths.
        Dim skey As String = Space(26), outTrial As String = " ", pv As String = " ", day As String = "", jjj As String = "", yy As String = ""
        Dim prod As String = Space(6), ver As String = "", periods As String = " ", daysLeft As Short, why As String = ""
        Dim ret As Integer = SecurityIncludeM.CheckAPData(coded, "", skey, outTrial, pv, day, jjj, yy, prod, ver, periods, daysLeft, False,
                                                         False, False, Nothing, Nothing, True, False, Nothing, False, "", why)
        Assert.Equal("", why)
        Assert.Equal("7", pv)
        Assert.Equal(trial, outTrial)
        Assert.Equal("MBM123", prod)
        Assert.Equal("3", periods)
        Assert.Equal(expectedRet, ret)
        If trial = "T" Then Assert.Equal(CShort(expectedDaysLeft), daysLeft)
    End Sub

    <Fact>
    Public Sub StringCipher_RoundTripOfLongText()
        ' 400 entries, each holding "é", make a long text with a non-ASCII character.
        Dim plain As String = String.Join("|", Enumerable.Range(1, 400).Select(Function(i) "Customer " & i & " é"))
        Dim enc As String = StringCipher.Encrypt(plain, "some pass phrase")
        Assert.NotEqual(plain, enc)
        Assert.Equal(plain, StringCipher.Decrypt(enc, "some pass phrase", False))
    End Sub

    <Fact>
    Public Sub StringCipher_WrongKeyOrEmptyGivesNothing()
        Dim why As String = ""
        Dim enc As String = StringCipher.Encrypt("021052004 10Acme", "key one")
        ' The same why is reused: a wrong pass phrase returns "" with a reason, and the empty-text
        ' call then overwrites it.
        Assert.Equal("", StringCipher.Decrypt(enc, "key two", False, why))
        Assert.StartsWith("Security problem", why)
        Assert.Equal("", StringCipher.Decrypt("", "key one", False, why))
        Assert.Equal("It's empty", why)
    End Sub
End Class
