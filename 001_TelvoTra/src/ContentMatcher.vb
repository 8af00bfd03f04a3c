Imports System.Globalization
Imports System.Text.RegularExpressions

''' <summary>
''' Text matching and field parsing for recognised content.
''' A recorded-words text holds one record per word, the records separated by
''' DATASTREAM_LINEBREAK_AS_STRING; a record is x, y, width and height in hex and then the word,
''' separated by RECORDING_SPLITTER, e.g. "1A|2B|40|10|Invoice".
''' </summary>
Friend NotInheritable Class ContentMatcher
    Public Const DATASTREAM_LINEBREAK_AS_STRING As String = "\n"
    Public Const RECORDING_SPLITTER As String = "|"
    Public Const WORD_SPLITTER As String = " "

    ''' <summary>The record with the blanks around it removed.</summary>
    Public Shared Function GetRecordedWord(ByVal sRecord As String) As String
        Return sRecord.Trim()
    End Function

    ''' <summary>The value of a hexadecimal number such as "1A".</summary>
    Public Shared Function Dehexify(ByVal sHex As String) As Integer
        Return Convert.ToInt32(sHex.Trim(), 16)
    End Function

    ''' <summary>True for a non-empty text of hex digits only.</summary>
    Public Shared Function IsHexString(ByVal s As String) As Boolean
        Return Not String.IsNullOrEmpty(s) AndAlso Regex.IsMatch(s, "^[0-9A-Fa-f]+$")
    End Function

    ''' <summary>A path as the registry writes it: quotes dropped, environment variables expanded.</summary>
    Public Shared Function CleanPath(ByVal sPath As String) As String
        Return Environment.ExpandEnvironmentVariables(sPath.Trim().Trim(""""c))
    End Function

    ''' <summary>
    ''' A rule condition's match: the term is a regular expression, matched ignoring case. An
    ''' invalid expression throws.
    ''' </summary>
    Public Shared Function MatchesPattern(ByVal sContent As String, ByVal sTerm As String) As Boolean
        Return Regex.IsMatch(sContent, sTerm, RegexOptions.IgnoreCase)
    End Function

    ''' <summary>A field without its surrounding double quotes; doubled quotes inside become one.</summary>
    Public Shared Function UnquoteField(ByVal sField As String) As String
        Dim s As String = sField.Trim()
        If s.Length >= 2 AndAlso s.StartsWith("""") AndAlso s.EndsWith("""") Then
            s = s.Substring(1, s.Length - 2).Replace("""""", """")
        End If
        Return s
    End Function

    ''' <summary>A number field ("12.5", invariant culture); 0 when it holds no number.</summary>
    Public Shared Function ParseNumber(ByVal sField As String) As Double
        Dim d As Double = 0
        Double.TryParse(UnquoteField(sField), NumberStyles.Float, CultureInfo.InvariantCulture, d)
        Return d
    End Function
End Class
