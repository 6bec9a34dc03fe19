Imports EIM.Module1

''' <summary>The rules of Module1's text, date, code and settings helpers.</summary>
<Collection("UI")>
Public Class ModuleTests

    ''' <summary>
    ''' Fields are numbered from 1, so position 0, any position past the last field and Nothing all
    ''' give an empty string; so does an empty field between two separators, and a caller cannot
    ''' tell a missing field from an empty one.
    ''' </summary>
    <Fact>
    Public Sub InStringCountsFieldsFromOneAndIgnoresATrailingSeparator()
        Assert.Equal("a", inString("a,b,c", ",", 1))
        Assert.Equal("c", inString("a,b,c", ",", 3))
        Assert.Equal("", inString("a,b,c", ",", 4))
        Assert.Equal("", inString("a,b,c", ",", 0))
        ' With a trailing separator, "a,b," still yields "b" at 2, and position 3 reads as empty
        ' rather than as a real third field.
        Assert.Equal("b", inString("a,b,", ",", 2))
        Assert.Equal("", inString("a,b,", ",", 3))
        Assert.Equal("", inString("a,,b", ",", 2))
        Assert.Equal("", inString(Nothing, ",", 1))
    End Sub

    <Fact>
    Public Sub ColumnHelpersCountFindChangeAndRemoveFields()
        ' maxColumn counts fields the way inString reads them: the trailing separator of "a,b,"
        ' adds no field, so both strings count 2, and empty text counts 0.
        Assert.Equal(2, maxColumn("a,b", ","))
        Assert.Equal(2, maxColumn("a,b,", ","))
        Assert.Equal(0, maxColumn("", ","))

        Assert.Equal(2, searchColumn("a,b,c", ",", "b"))
        ' searchColumn gives the 1-based position of the first field equal to the value, or 0 when
        ' none matches; an empty value finds the empty field of "a,,b" at 2.
        Assert.Equal(2, searchColumn("a,,b", ",", ""))
        Assert.Equal(0, searchColumn("a,b,c", ",", "z"))

        ' changeColumn replaces one field and keeps every separator, a trailing one included; a
        ' position past the last field returns the text unchanged instead of appending.
        Assert.Equal("a,X,c", changeColumn("a,b,c", ",", 2, "X"))
        Assert.Equal("a,b,X", changeColumn("a,b,c", ",", 3, "X"))
        Assert.Equal("a,X,", changeColumn("a,b,", ",", 2, "X"))
        Assert.Equal("a,b,c", changeColumn("a,b,c", ",", 4, "X"))

        ' removeColumn drops the field with one neighbouring separator, so no doubled separator is
        ' left, yet the trailing separator of "a,b," survives; removing the only field leaves an
        ' empty string, and a position past the end changes nothing.
        Assert.Equal("a,c", removeColumn("a,b,c", ",", 2))
        Assert.Equal("a,b", removeColumn("a,b,c", ",", 3))
        Assert.Equal("a,", removeColumn("a,b,", ",", 2))
        Assert.Equal("", removeColumn("a", ",", 1))
        Assert.Equal("a,b,c", removeColumn("a,b,c", ",", 4))
    End Sub

    <Fact>
    Public Sub ConversionWritesThaiAmountWords()
        ' Conversion reads a decimal amount, with or without thousands commas, into Thai number
        ' words; with บาท the fraction is worded in สตางค์ and a zero fraction ends in ถ้วน, while
        ' any other unit is written in brackets, its hundredth as [unit/100], and a zero fraction
        ' adds nothing.
        Assert.Equal("ยี่สิบเอ็ดบาทห้าสิบสตางค์", Conversion("21.50", "บาท"))
        Assert.Equal("หนึ่งร้อยบาทถ้วน", Conversion("100.00", "บาท"))
        Assert.Equal("สิบเอ็ดบาทห้าสตางค์", Conversion("11.05", "บาท"))
        Assert.Equal("ห้าสิบสตางค์", Conversion("0.50", "บาท"))
        Assert.Equal("หนึ่งพันสองร้อยสามสิบสี่บาทห้าสิบหกสตางค์", Conversion("1,234.56", "บาท"))
        Assert.Equal("ยี่สิบเอ็ดล้านบาทถ้วน", Conversion("21,000,000.00", "บาท"))
        Assert.Equal("ยี่สิบเอ็ด[USD]ห้าสิบ[USD/100]", Conversion("21.50", "USD"))
        Assert.Equal("หนึ่งร้อย[USD]", Conversion("100.00", "USD"))
    End Sub

    <Fact>
    Public Sub ThaiCalendarHelpers()
        ' ThaiYear gives the same result for a year in either era, as these two calls show;
        ' ThaiMonth needs the two-digit month text and ThaiWeekday counts from 1, and both return
        ' Nothing for the values tried outside that.
        Assert.Equal(2569, ThaiYear(2026))
        Assert.Equal(2569, ThaiYear(2569))
        Assert.Equal("มกราคม", ThaiMonth("01"))
        Assert.Null(ThaiMonth("1"))
        Assert.Equal("อาทิตย์", ThaiWeekday(1))
        Assert.Null(ThaiWeekday(0))
        ' MaxDays gives 29 for a leap February whichever era the year is written in, and 0 for
        ' month 13.
        Assert.Equal(29, MaxDays("02", "2567"))
        Assert.Equal(28, MaxDays("02", "2569"))
        Assert.Equal(29, MaxDays("02", "2024"))
        Assert.Equal(30, MaxDays("04", "2569"))
        Assert.Equal(0, MaxDays("13", "2569"))
    End Sub

    <Fact>
    Public Sub EncodeTextHidesThaiConsonantsAndDecodeTextRestoresThem()
        ' Each of the 44 consonants is encoded into two characters, as the length check shows, and
        ' none survives encoding; the mixed text of vowels, tone marks, digits, Latin letters and
        ' punctuation must come back unchanged from DecodeText.
        Dim Consonants As String = "กขฃคฅฆงจฉชซฌญฎฏฐฑฒณดตถทธนบปผฝพฟภมยรลวศษสหฬอฮ"
        Dim Text As String = Consonants & " สวัสดีครับ ผู้จัดการ 2569-11 A_b."
        Dim Encoded As String = EncodeText(Text)
        Assert.Equal("?d?-", EncodeText("กข"))
        Assert.Equal("ี", EncodeText("ี"))
        Assert.Equal(44 * 2, EncodeText(Consonants).Length)
        Assert.False(Encoded.Any(Function(c) Consonants.Contains(c)))
        Assert.Equal(Text, DecodeText(Encoded))
    End Sub

    <Fact>
    Public Sub CheckConstrainInputGivesTheFirstMatchingRule()
        ' Empty text and letters, digits, hyphen, slash, underscore, dot and Thai give 0. Each
        ' later string holds two forbidden characters, and the lower rule number wins whatever
        ' their order: space 1, tab 2, backslash 3, pipe 4, caret 5, every other listed symbol 6.
        Assert.Equal(0, CheckConstrainInput(""))
        Assert.Equal(0, CheckConstrainInput("INV-2569/01_a.ไทย"))
        Assert.Equal(1, CheckConstrainInput("a b|c"))
        Assert.Equal(2, CheckConstrainInput("a" & vbTab & "\"))
        Assert.Equal(3, CheckConstrainInput("a\|"))
        Assert.Equal(4, CheckConstrainInput("a|^"))
        Assert.Equal(5, CheckConstrainInput("a^!"))
        For Each Symbol As Char In "!@#$%&*()+={}[]'"";:?,<>"
            Assert.Equal(6, CheckConstrainInput("a" & Symbol))
        Next
    End Sub

    <Fact>
    Public Sub ApprovedCodeUsesTheTableAndTheToken()
        ' RandomToken is shared module state that ApprovedCode appends after a hyphen, so it is
        ' saved here and restored in Finally for the other tests.
        Dim Saved As String = RandomToken
        Try
            RandomToken = "T0K3N"
            ' ApprovedCode takes the index as a number or as digit text; 0 to 9 pick these
            ' entries, 10 gives 0000, and an empty token leaves a bare trailing hyphen.
            Dim Table As String() = {"8562", "3520", "2488", "2228", "9959", "6800", "9668", "5050", "6212", "4201"}
            For i As Integer = 0 To Table.Length - 1
                Assert.Equal(Table(i) & "-T0K3N", ApprovedCode(i))
            Next
            Assert.Equal("0000-T0K3N", ApprovedCode("10"))
            RandomToken = ""
            Assert.Equal("2228-", ApprovedCode("3"))
        Finally
            RandomToken = Saved
        End Try
    End Sub

    <Fact>
    Public Sub GetHashIsUppercaseMd5OfUtf8()
        ' The digest is taken over the UTF-8 bytes, so the Thai text's hash depends on that
        ' encoding, and it is written as uppercase hex.
        Assert.Equal("D41D8CD98F00B204E9800998ECF8427E", GetHash(""))
        Assert.Equal("93E2EA9D56D97EA1EF50BEB5C0939014", GetHash("สวัสดี"))
    End Sub

    <Fact>
    Public Sub SettingsWrittenAreReadBack()
        ' Every setting the test touches is saved and restored in Finally, since other tests read
        ' the same module fields.
        Dim Saved As String() = {EIM_SystemFolder, ALVIVIA_PPAD_ServerURL, ALVIVIA_PPAD_ServerURL_1, ALVIVIA_PPAD_ServerURL_2,
                                 EIM_Connect_Timeout, EIM_RetryConnection, EIM_IncrementalStep}
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "eim-settings-" & Guid.NewGuid().ToString("N"))
        ' Under Mono the "\" is part of the file name, so this is the file WriteSystemTxt writes.
        Dim File As String = Folder & "\Setting.txt"
        Try
            EIM_SystemFolder = Folder
            ALVIVIA_PPAD_ServerURL = "unchanged.example"
            ALVIVIA_PPAD_ServerURL_1 = "127.0.0.1:1111"
            ALVIVIA_PPAD_ServerURL_2 = "127.0.0.1:2222"
            EIM_Connect_Timeout = "20" : EIM_RetryConnection = "3" : EIM_IncrementalStep = "4"
            WriteSystemTxt()
            ' The file keeps the timeout less the step; the header is the version.
            Assert.Equal({"[EIM-1014]", "ALVIVIA_PPAD_ServerURL_1 = 127.0.0.1:1111", "ALVIVIA_PPAD_ServerURL_2 = 127.0.0.1:2222",
                          "EIM_Connect_Timeout = 16", "EIM_Retry_Connection = 3", "EIM_Incremental_Step = 4"}, IO.File.ReadAllLines(File))

            ALVIVIA_PPAD_ServerURL_1 = "" : ALVIVIA_PPAD_ServerURL_2 = ""
            EIM_Connect_Timeout = "99" : EIM_RetryConnection = "9" : EIM_IncrementalStep = "9"
            ReadSystemTxt()
            Assert.Equal("127.0.0.1:1111", ALVIVIA_PPAD_ServerURL_1)
            Assert.Equal("127.0.0.1:2222", ALVIVIA_PPAD_ServerURL_2)
            ' Reading adds the step back to the stored timeout, so 16 + 4 returns the 20 written;
            ' the servers and retry come straight from the file.
            Assert.Equal({"3", "4", "20"}, {EIM_RetryConnection, EIM_IncrementalStep, EIM_Connect_Timeout})

            ' The single-address key sets both servers; a later _2 line overrides it, and a value
            ' is cut at a second '='.
            IO.File.WriteAllLines(File, {"ALVIVIA_PPAD_ServerURL = 10.0.0.1:80",
                                         "ALVIVIA_PPAD_ServerURL_2 = 10.0.0.2:80=x",
                                         "EIM_Connect_Timeout = 7"})
            ' Retry and step are missing from this file and keep their values; the step 4 still in
            ' memory turns the stored 7 into 11.
            ReadSystemTxt()
            Assert.Equal("10.0.0.1:80", ALVIVIA_PPAD_ServerURL_1)
            Assert.Equal("10.0.0.2:80", ALVIVIA_PPAD_ServerURL_2)
            Assert.Equal("11", EIM_Connect_Timeout)
            ' The single-address key fills only the two numbered servers and leaves
            ' ALVIVIA_PPAD_ServerURL itself as it was.
            Assert.Equal("unchanged.example", ALVIVIA_PPAD_ServerURL)
        Finally
            EIM_SystemFolder = Saved(0) : ALVIVIA_PPAD_ServerURL = Saved(1)
            ALVIVIA_PPAD_ServerURL_1 = Saved(2) : ALVIVIA_PPAD_ServerURL_2 = Saved(3)
            EIM_Connect_Timeout = Saved(4) : EIM_RetryConnection = Saved(5) : EIM_IncrementalStep = Saved(6)
            If IO.File.Exists(File) Then IO.File.Delete(File)
            If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
        End Try
    End Sub
End Class
