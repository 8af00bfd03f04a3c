Imports TelvoTra
Imports TelvoTra.FTR

Public Class RulesMngrTests
    Private Shared Function Rule(ByVal description As String, ByVal ParamArray conditions() As ProcessingRule.Condition) As ProcessingRule
        Dim r As New ProcessingRule(description)
        r.Conditions.AddRange(conditions)
        Return r
    End Function

    <Fact>
    Public Sub MatchesRuleAndsTheConditionsAndNegatesEach()
        Dim manager As New RulesMngr()
        Dim r As ProcessingRule = Rule("Invoices", New ProcessingRule.Condition("invoice\s+\d+", False), New ProcessingRule.Condition("paid", True))
        Assert.True(manager.MatchesRule(r, "INVOICE 42 is due"))
        Assert.False(manager.MatchesRule(r, "Invoice 42 was paid"))
        Assert.False(manager.MatchesRule(r, "a receipt"))
        Assert.False(manager.MatchesRule(Rule("Empty"), "anything"))
    End Sub

    <Fact>
    Public Sub ABrokenConditionFailsTheRule()
        Dim manager As New RulesMngr()
        Assert.False(manager.MatchesRule(Rule("Broken", New ProcessingRule.Condition("(", False)), "("))
        Assert.False(manager.MatchesRule(Rule("Later", New ProcessingRule.Condition("a", False), New ProcessingRule.Condition("(", False)), "a"))
    End Sub

    <Fact>
    Public Sub FindMatchingRuleTakesTheFirstEnabledMatch()
        Dim manager As New RulesMngr()
        Dim disabled As ProcessingRule = Rule("Off", New ProcessingRule.Condition("order", False))
        disabled.Enabled = False
        manager.Rules.Add(disabled)
        manager.Rules.Add(Rule("Orders", New ProcessingRule.Condition("order", False)))
        manager.Rules.Add(Rule("Also orders", New ProcessingRule.Condition("order", False)))
        Assert.Equal("Orders", manager.FindMatchingRule("Order 7").Description)
        Assert.Null(manager.FindMatchingRule("nothing"))
        Assert.Same(manager.Rules(2), manager.GetRuleByText("ALSO ORDERS"))
    End Sub

    <Fact>
    Public Sub FindsAndAppliesTheRuleForADocument()
        Using server As New ArchiveServer(
                "INSERT INTO folders VALUES (1, 0, 'Inbox', '20240101', '', 0)",
                "INSERT INTO documents VALUES (10, 1, 'Scan', '20240102', 2, 1, '.tif', 0)",
                "INSERT INTO pages VALUES (100, 10, 1, 'Invoice 42 ', 'Scan 1', 0, 0, 0)",
                "INSERT INTO pages VALUES (101, 10, 2, 'total due', '', 0, 0, 0)")
            Dim doc As Document = Document.Load(New Archive(server.Db), 10)
            Dim manager As New RulesMngr()
            manager.Rules.Add(Rule("Receipts", New ProcessingRule.Condition("receipt", False)))
            Dim invoices As ProcessingRule = Rule("Invoices", New ProcessingRule.Condition("invoice \d+ paid", False))
            invoices.VirtualPathFormat = "/Finance/Invoices"
            manager.Rules.Add(invoices)
            Assert.Null(manager.FindMatchingRule(doc))
            invoices.Conditions(0).Argument = "invoice \d+ total"
            Assert.Same(invoices, manager.FindMatchingRule(doc))
            Dim result As RulesMngr.RuleResult = manager.ApplyRule(invoices, doc)
            Assert.Equal("Scan 1", result.DocumentMetaData.Name)
            Assert.Equal("/Finance/Invoices", result.VirtualPath)
            Assert.Equal(2, result.PageCount)
            invoices.NameFormat = "Invoice"
            Assert.Equal("Invoice", manager.ApplyRule(invoices, doc).DocumentMetaData.Name)
        End Using
    End Sub

    <Fact>
    Public Sub LoadRulesOfAMissingFileEmptiesTheList()
        Dim manager As New RulesMngr()
        manager.Rules.Add(Rule("Old"))
        Assert.Equal(0, manager.LoadRules(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))))
        Assert.Empty(manager.Rules)
    End Sub
End Class
