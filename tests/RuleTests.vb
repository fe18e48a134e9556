Imports System.Reflection

''' <summary>
''' The rules the jobs rest on: discount rounding and spreading, the card and discount postings,
''' and Enter as Tab.
''' </summary>
Public Class RuleTests
    ''' <summary>
    ''' xUnit creates a new instance for every test, so each one starts on a freshly rebuilt
    ''' database.
    ''' </summary>
    Public Sub New()
        Screen.ResetDatabase()
    End Sub

    <Fact>
    Public Sub DiscountIsRoundedToWholeAndTheNetHalfToEven()
        Using s As New Screen()
            s.Click("cmdNew")
            s.EnterCode("13")
            s.Box("discpct").Text = "7.5"
            ' Item 13 is 1234.5, and 7.5% of it is 92.5875, shown as 93. The net of 1141.5 then
            ' goes to the even 1142.
            Assert.Equal({"1234.5", "93", "1142"}, {s.Box("tamount").Text, s.Box("tdiscamnt").Text, s.Box("tnetamnt").Text})
        End Using
    End Sub

    <Fact>
    Public Sub DiscountIsSpreadOverTheLinesAndCardAndDiscountArePosted()
        Using s As New Screen()
            s.Click("cmdNew")
            s.EnterCode("11")
            s.EnterCode("12")
            s.Box("discpct").Text = "10"
            s.Box("cardrec").Text = "297"
            s.Click("cmdSav", "No")
            ' The 33 discount is split by line: 25 on the 250 line and 8 on the 80 line.
            Assert.Equal({"1 25 225", "2 8 72"}, Screen.Table("select tranno,discamnt,netamnt from ictran where vochtype='POS' order by tranno"))
            ' Card (297) and discount (33) are debits, while the sales credits stay at the gross
            ' 250 and 80.
            Assert.Equal({"1 0302050002 297 D", "2 0401010001 33 D", "1001 0501010001 250 C", "1002 0501010001 80 C"},
                         Screen.Table("select tranno,acctcode,amount,drcrtype from gltran order by tranno,acctcode,amount desc"))
        End Using
    End Sub

    <Fact>
    Public Sub EnterIsTakenAsTabInATextBoxOnly()
        Using s As New Screen()
            s.Click("cmdNew")
            Dim processCmdKey = GetType(POSUpdtSLSBAR).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim enter = Message.Create(s.Form.Handle, &H100, New IntPtr(Keys.Enter), IntPtr.Zero)
            s.Box("prtyname").Focus()
            ' ProcessCmdKey is protected and reached by reflection. True means Enter was taken in
            ' the text box, while the grid gets False and keeps the key.
            Assert.True(processCmdKey.Invoke(s.Form, {enter, Keys.Enter}))
            s.Lines.Focus()
            Assert.False(processCmdKey.Invoke(s.Form, {enter, Keys.Enter}))
        End Using
    End Sub
End Class
