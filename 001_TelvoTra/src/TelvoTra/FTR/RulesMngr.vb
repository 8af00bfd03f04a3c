' Keeps an ordered list of processing rules, loads it from and saves it to an XML file, and picks
' the rule for some content. LoadRules clears the list and refills it through
' ProcessingRule.FromXmlNode, while SaveRules writes each rule through ProcessingRule.ToXml under
' one versioned root element. FindMatchingRule returns the first enabled rule whose conditions all
' hold, and ApplyRule turns a rule and a document into a RuleResult.
Imports System.Collections.Generic
Imports System.Xml

Namespace TelvoTra.FTR
Public Class RulesMngr

#Region " Class Member Declarations "
    Private m_rules As List(Of ProcessingRule)
#End Region ' Class Member Declarations

    Public Sub New()
        m_rules = New List(Of ProcessingRule)()
    End Sub

    Public ReadOnly Property Rules As List(Of ProcessingRule)
        Get
            Return Me.m_rules
        End Get
    End Property


    ''' <summary>
    ''' Formats are copied as they are, with no substitution; an empty or Nothing NameFormat keeps
    ''' the document's own name, while VirtualPath is copied even when Nothing.
    ''' </summary>
    Public Function ApplyRule(ByVal rule As ProcessingRule, ByVal document As Document) As RuleResult
        Dim ruleResult As RuleResult = New RuleResult()
        ruleResult.DocumentMetaData = document.GetMetaData()
        If Not String.IsNullOrEmpty(rule.NameFormat) Then ruleResult.DocumentMetaData.Name = rule.NameFormat
        ruleResult.VirtualPath = rule.VirtualPathFormat
        ruleResult.PageCount = document.PageCount
        Return ruleResult
    End Function

    Public Function MatchesRule(ByVal rule As ProcessingRule, ByVal document As Document) As Boolean
        Dim sContent As String = document.GetContent()
        Return MatchesRule(rule, sContent)
    End Function

    ''' <summary>
    ''' Conditions are ANDed and the loop stops at the first failure; a rule with no conditions
    ''' never matches, as isMatched starts False. Example: conditions A and negated B on content
    ''' holding both give True, then True inverted to False, so False.
    ''' </summary>
    Public Function MatchesRule(ByVal rule As ProcessingRule, ByVal sContent As String) As Boolean
        Dim isMatched As Boolean = False
        For Each condition As ProcessingRule.Condition In rule.Conditions
            Try
                isMatched = ContentMatcher.MatchesPattern(sContent, condition.Argument)
                If condition.Negate Then isMatched = Not isMatched
            Catch ex As Exception
                ' A condition that could not be checked fails the rule.
                isMatched = False
                AppLog2.Log.LogMessage(1, StringTable.fpr(1631021618), condition.Argument, rule.Description)
            End Try
            If isMatched = False Then Exit For
        Next
        If isMatched Then AppLog2.Log.LogMessage(2, StringTable.fpr(1631022067), rule.Description)
        Return isMatched
    End Function

    ''' <summary>
    ''' List order sets priority: the first enabled match wins, and disabled rules are never tested.
    ''' </summary>
    Public Function FindMatchingRule(ByVal sContent As String) As ProcessingRule
        For Each rule As ProcessingRule In m_rules
            If rule.Enabled = True AndAlso MatchesRule(rule, sContent) = True Then
                Return rule
            End If
        Next
        AppLog2.Log.LogMessage(2, StringTable.fpr(1631021952))
        Return Nothing
    End Function

    ''' <summary>
    ''' Content is fetched once for each enabled rule tested.
    ''' </summary>
    Public Function FindMatchingRule(ByVal document As Document) As ProcessingRule
        For Each rule As ProcessingRule In m_rules
            If rule.Enabled = True AndAlso MatchesRule(rule, document) = True Then
                Return rule
            End If
        Next
        AppLog2.Log.LogMessage(2, StringTable.fpr(1631021990), document.Id)
        Return Nothing
    End Function

    Public Function GetRuleByText(ByVal sDescription As String) As ProcessingRule
        For Each rule As ProcessingRule In m_rules
            ' With duplicate descriptions the earlier rule wins; a rule whose Description is
            ' Nothing throws here.
            If rule.Description.Equals(sDescription, StringComparison.OrdinalIgnoreCase) Then
                Return rule
            End If
        Next
        Return Nothing
    End Function

    Public Sub SaveRules(ByVal sFileName As String)
        Dim xmlDocument As XmlDocument = New XmlDocument()
        Dim node As XmlNode = xmlDocument.CreateNode(XmlNodeType.XmlDeclaration, Nothing, Nothing)
        Dim xmlDeclaration As XmlDeclaration = CType(node, XmlDeclaration)
        xmlDeclaration.Encoding = StringTable.fpr(1631021942)
        xmlDocument.AppendChild(xmlDeclaration)
        Dim nodeId As Integer = 0
        Dim rootNode As XmlNode = xmlDocument.CreateElement(StringTable.fpr(1631021946))
        Utils.Xml.AppendAttribute(xmlDocument, rootNode, StringTable.fpr(1631021934), StringTable.fpr(1631021852))
        ' nodeId grows even when ToXml fails, so ids follow list position; rootNode joins the
        ' document only after the loop, and Save's exceptions are not caught.
        For Each rule As ProcessingRule In m_rules
            Dim ruleNode As XmlNode = rule.ToXml(xmlDocument, rootNode, nodeId)
            If ruleNode Is Nothing Then
                AppLog2.Log.LogMessage(1, StringTable.fpr(1631021830))
            End If
            nodeId += 1
        Next
        xmlDocument.AppendChild(rootNode)
        xmlDocument.Save(sFileName)
    End Sub

    Public Function LoadRules(ByVal sFileName As String) As Integer
        Dim nCount As Integer = 0
        AppLog2.Log.LogMessage(2, StringTable.fpr(1631021869), sFileName)
        ' Cleared first, so a missing, unreadable or malformed file leaves no rules.
        m_rules.Clear()
        If System.IO.File.Exists(sFileName) Then
            Try
                Dim sVersion As String = String.Empty
                Dim dom As XmlDocument = New XmlDocument()
                ' External DTDs and entities named in the file are not fetched.
                dom.XmlResolver = Nothing
                Try
                    dom.Load(sFileName)
                Catch ex As Exception
                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631021263), ex.ToString())
                    Return 0
                End Try
                Dim startNode As XmlNode = dom.SelectSingleNode(StringTable.fpr(1631021204))
                If startNode Is Nothing Then
                    AppLog2.Log.LogMessage(1, StringTable.fpr(1631021210))
                Else
                    ' A root without this attribute throws; the outer catch logs it and 0 is
                    ' returned.
                    sVersion = startNode.Attributes(StringTable.fpr(1631021934)).Value
                    ' Comments and other non-rule children fail in FromXmlNode and are skipped.
                    For Each nodeRule As XmlNode In startNode.ChildNodes
                        Dim rule As ProcessingRule = ProcessingRule.FromXmlNode(nodeRule)
                        If Not rule Is Nothing Then
                            m_rules.Add(rule)
                            nCount += 1
                        End If
                    Next
                End If
            Catch pe As Exception
                AppLog2.Log.LogMessage(1, StringTable.fpr(1631021246), pe.ToString())
            End Try
        Else
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631021150))
        End If

        Return nCount
    End Function


#Region " Result helper class "
    ''' <summary>
    ''' Only this assembly creates it; fields keep these defaults until ApplyRule fills them.
    ''' </summary>
    Public Class RuleResult

        Friend Sub New()
        End Sub

        Public DocumentMetaData As MetaData = New MetaData()
        Public VirtualPath As String = String.Empty
        Public PageCount As Integer = 0

    End Class
#End Region ' Result helper class

End Class
End Namespace
