' Holds one document-processing rule: a description, an enabled flag, a name format, a virtual
' path format and an ordered list of conditions, each a text argument with a flag that inverts its
' result. FromXmlNode builds a rule from one XML element and ToXml writes it back under a parent
' node. The enabled flag and each condition's flag are written with the same true and false
' strings that FromXmlNode compares against. RulesMngr drives both directions and tests the
' conditions against document content.
Imports System.Collections.Generic
Imports System.Xml

Imports TelvoTra.Utils

Namespace TelvoTra.FTR
Public Class ProcessingRule

#Region " Class Member Declarations "
    Private m_description As String
    Private m_conditions As List(Of Condition)
    Private m_nameFormat As String
    Private m_virtualPathFormat As String
    Private m_enabled As Boolean

#End Region ' Class Member Declarations

    ''' <summary>
    ''' Enabled starts True and the condition list starts empty, so a new rule is active and
    ''' FromXmlNode can add to Conditions at once; NameFormat and VirtualPathFormat stay Nothing
    ''' until set.
    ''' </summary>
    Public Sub New(ByVal sDescription As String)

        m_description = sDescription
        Me.Enabled = True
        m_conditions = New List(Of Condition)()

    End Sub

    Public Sub New()
        Me.New(String.Empty)
    End Sub

    Public Property Enabled As Boolean
        Get
            Return m_enabled
        End Get
        Set(value As Boolean)
            m_enabled = value
        End Set
    End Property

    Public Property NameFormat As String
        Get
            Return m_nameFormat
        End Get
        Set(value As String)
            m_nameFormat = value
        End Set
    End Property

    Public Property VirtualPathFormat As String
        Get
            Return m_virtualPathFormat
        End Get
        Set(value As String)
            m_virtualPathFormat = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return m_description
        End Get
        Set(value As String)
            m_description = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list, so callers change the rule's conditions directly; list order is the
    ''' order in which RulesMngr tests them.
    ''' </summary>
    Public ReadOnly Property Conditions As List(Of Condition)
        Get
            Return m_conditions
        End Get
    End Property


    ''' <summary>
    ''' A missing child element (SelectSingleNode gives Nothing), a missing id attribute or a
    ''' non-numeric id throws, and is logged and turned into Nothing, which LoadRules skips.
    ''' </summary>
    Friend Shared Function FromXmlNode(ByVal nodeRule As XmlNode) As ProcessingRule
        AppLog2.Log.LogMessage(2, StringTable.fpr(1631020379))
        Try
            Dim localRule As ProcessingRule = New ProcessingRule()

            Dim ruleId As Int32 = Convert.ToInt32(nodeRule.Attributes(StringTable.fpr(1631020401)).Value)
            localRule.Description = nodeRule.SelectSingleNode(StringTable.fpr(1631020389)).InnerText
            ' True only when the text equals the string ToXml writes for true, compared
            ' case-sensitively; any other text, even an empty element, gives False.
            localRule.Enabled = nodeRule.SelectSingleNode(StringTable.fpr(1631020311)).InnerText.Equals(StringTable.fpr(1630968725))
            localRule.NameFormat = nodeRule.SelectSingleNode(StringTable.fpr(1631020293)).InnerText
            localRule.VirtualPathFormat = nodeRule.SelectSingleNode(StringTable.fpr(1631020337)).InnerText
            Dim nodeConditions As XmlNode = nodeRule.SelectSingleNode(StringTable.fpr(1631020333))
            ' Conditions are added in file order; each id must parse as a number, but position in
            ' the file, not the id, sets its place in the list.
            For Each xmlConditionNode As XmlNode In nodeConditions.ChildNodes
                Dim condId As Int32 = Convert.ToInt32(xmlConditionNode.Attributes(StringTable.fpr(1631020401)).Value)
                localRule.Conditions.Add(New Condition(xmlConditionNode.SelectSingleNode(StringTable.fpr(1631021790)).InnerText,
                                                    xmlConditionNode.SelectSingleNode(StringTable.fpr(1631021773)).InnerText.Equals(StringTable.fpr(1630968725))))
            Next
            AppLog2.Log.LogMessage(2, StringTable.fpr(1631021810), localRule.Description)
            AppLog2.Log.LogMessage(2, StringTable.fpr(1631021803), localRule.Conditions.Count)
            Return localRule
        Catch ex As Exception
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631021704), ex.ToString())
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' nIndex becomes the rule's id attribute; the element joins rulesNode before its children are
    ''' built, so an exception part way leaves a partial element in the tree while the method
    ''' returns Nothing.
    ''' </summary>
    Public Function ToXml(ByVal xmlDocument As XmlDocument, ByVal rulesNode As XmlNode, ByVal nIndex As Int32) As XmlNode
        Try
            Dim nodeRule As XmlNode = xmlDocument.CreateElement(StringTable.fpr(1631021661))
            Utils.Xml.AppendAttribute(xmlDocument, nodeRule, StringTable.fpr(1631020401), nIndex.ToString())
            rulesNode.AppendChild(nodeRule)

            Utils.Xml.AppendElement(xmlDocument, nodeRule, StringTable.fpr(1631020389), Me.m_description)
            Dim sTrue As String = StringTable.fpr(1630968725)
            If Me.Enabled = False Then sTrue = StringTable.fpr(1630944880)
            Utils.Xml.AppendElement(xmlDocument, nodeRule, StringTable.fpr(1631020311), sTrue)

            Dim nodeNameAndVPFormat As XmlNode = xmlDocument.CreateElement(StringTable.fpr(1631021632))
            Utils.Xml.AppendElement(xmlDocument, nodeNameAndVPFormat, StringTable.fpr(1631004605), Me.m_nameFormat)
            Utils.Xml.AppendElement(xmlDocument, nodeNameAndVPFormat, StringTable.fpr(1631021687), Me.m_virtualPathFormat)
            nodeRule.AppendChild(nodeNameAndVPFormat)

            Dim nodeConditions As XmlNode = xmlDocument.CreateElement(StringTable.fpr(1631020333))
            ' Ids come from list position, so three conditions get 0, 1 and 2.
            For ix As Integer = 0 To Me.m_conditions.Count - 1
                Dim nodeCondition As XmlNode = xmlDocument.CreateElement(StringTable.fpr(1631021690))
                Utils.Xml.AppendAttribute(xmlDocument, nodeCondition, StringTable.fpr(1631020401), ix.ToString())
                ' Reset on each pass, because sTrue still holds the enabled text or the previous
                ' condition's value.
                sTrue = StringTable.fpr(1630944880)
                If Me.m_conditions(ix).Negate = True Then sTrue = StringTable.fpr(1630968725)
                Utils.Xml.AppendElement(xmlDocument, nodeCondition, StringTable.fpr(1631021773), sTrue)
                Utils.Xml.AppendElement(xmlDocument, nodeCondition, StringTable.fpr(1631021790), Me.m_conditions(ix).Argument)
                nodeConditions.AppendChild(nodeCondition)
            Next
            nodeRule.AppendChild(nodeConditions)

            rulesNode.AppendChild(nodeRule)
            Return nodeRule
        Catch ex As Exception
            AppLog2.Log.LogMessage(1, StringTable.fpr(1631021674), ex.ToString())
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' A rule shows as its description wherever it is turned into text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.m_description
    End Function

    ''' <summary>
    ''' Argument is the pattern given to ContentMatcher.MatchesPattern; Negate = True means the
    ''' content must not match it.
    ''' </summary>
    Public Class Condition

#Region " Class Member Declarations "
        Private m_argument As String
        Private m_negate As Boolean
#End Region ' Class Member Declarations

        Public Sub New()
            Me.New(String.Empty, False)
        End Sub

        Public Sub New(ByVal sArgument As String, ByVal bNegate As Boolean)
            Me.Argument = sArgument
            Me.Negate = bNegate
        End Sub

        Public Property Argument As String
            Get
                Return Me.m_argument
            End Get
            Set(value As String)
                Me.m_argument = value
            End Set
        End Property

        Public Property Negate As Boolean
            Get
                Return Me.m_negate
            End Get
            Set(value As Boolean)
                Me.m_negate = value
            End Set
        End Property

    End Class

End Class
End Namespace
