' Stand-in for the FastColoredTextBox library: the Language list and the SyntaxHighlighter,
' which colours text with a few short rules per language.

Namespace FastColoredTextBoxNS

    ''' <summary>
    ''' Colours a range by running each language's rules in a fixed order over one StylingPass,
    ''' after clearing the range. For most languages comments and strings come first, then
    ''' directives, type names, numbers and keywords; HTML and XML go through Markup's tag scan. The
    ''' pass records each character it styles, so a character keeps only the style of the first rule
    ''' that reaches it, unlike the library, where a character's style index is a set of flags and
    ''' several styles can lie on it at once. Rule order therefore sets priority: a keyword inside a
    ''' string keeps the string's colour.
    ''' </summary>
    Public Enum Language
        Custom
        CSharp
        VB
        HTML
        XML
        SQL
        PHP
        JS
        Lua
    End Enum

    ''' <summary>
    ''' Comments take GreenStyle, strings and attribute values BrownStyle, numbers MagentaStyle,
    ''' keywords BlueStyle and declared type names BlueBoldStyle. In markup, tag brackets take
    ''' BlueStyle, tag names MaroonStyle, attribute names AttributeStyle, entities RedStyle and
    ''' declarations GrayStyle. Custom leaves the text plain.
    ''' </summary>
    Public Class SyntaxHighlighter

        Private Const CSharpKeywords As String = "abstract as async await base bool break byte case catch char checked class const continue decimal default delegate do double else enum event explicit extern false finally fixed float for foreach get goto if implicit in int interface internal is lock long namespace new null object operator out override params partial private protected public readonly ref return sbyte sealed set short sizeof static string struct switch this throw true try typeof uint ulong unchecked unsafe ushort using var virtual void volatile while yield"
        Private Const VBKeywords As String = "AddHandler AddressOf And AndAlso As Boolean ByRef Byte ByVal Call Case Catch CInt Class Const Continue CStr CType Date Decimal Declare Delegate Dim DirectCast Do Double Each Else ElseIf End Enum Event Exit False Finally For Friend Function Get Handles If Implements Imports In Inherits Integer Interface Is IsNot Long Loop Me Mod Module MustInherit MustOverride MyBase Namespace New Next Not Nothing Object Of Optional Or OrElse Overloads Overridable Overrides Partial Private Property Protected Public RaiseEvent ReadOnly ReDim Return Select Set Shadows Shared Short Single Static Step String Structure Sub Then Throw To True Try TryCast TypeOf Using When While With WithEvents"
        Private Const JSKeywords As String = "async await break case catch class const continue debugger default delete do else export extends false finally for function if import in instanceof let new null return super switch this throw true try typeof undefined var void while with yield"
        Private Const LuaKeywords As String = "and break do else elseif end false for function goto if in local nil not or repeat return then true until while"
        Private Const PHPKeywords As String = "abstract and array as break case catch class clone const continue declare default do echo else elseif empty endforeach endif endwhile extends false final for foreach function global if implements include include_once instanceof interface isset list namespace new null or print private protected public require require_once return static switch throw true try unset use var while"
        Private Const SQLKeywords As String = "add all alter and as asc begin between by case create database declare default delete desc distinct drop else end exists foreign from full group having in index inner insert into is join key left like limit not null on or order outer primary procedure references right select set table then top union unique update values view when where"
        Private Const SQLFunctions As String = "avg cast coalesce convert count getdate len length lower max min now round substring sum upper"
        Private Const SQLTypes As String = "bigint bit char date datetime decimal float int integer nchar nvarchar text varchar"
        Private Const Numbers As String = "\b0[xX][0-9a-fA-F]+\b|\b\d+(\.\d+)?([eE][+-]?\d+)?[fFdDmMlLuU]?\b"

        Public Property GrayStyle As Style = New TextStyle(Brushes.Gray, Nothing, FontStyle.Regular)
        Public Property GreenStyle As Style = New TextStyle(Brushes.Green, Nothing, FontStyle.Italic)
        Public Property MagentaStyle As Style = New TextStyle(Brushes.Magenta, Nothing, FontStyle.Regular)
        Public Property MaroonStyle As Style = New TextStyle(Brushes.Maroon, Nothing, FontStyle.Regular)
        Public Property RedStyle As Style = New TextStyle(Brushes.Red, Nothing, FontStyle.Regular)
        Public Property BlackStyle As Style = New TextStyle(Brushes.Black, Nothing, FontStyle.Regular)
        Public Property BlueBoldStyle As Style = New TextStyle(Brushes.Blue, Nothing, FontStyle.Bold)
        Public Property BlueStyle As Style = New TextStyle(Brushes.Blue, Nothing, FontStyle.Regular)
        Public Property BrownStyle As Style = New TextStyle(Brushes.Brown, Nothing, FontStyle.Regular)
        Public Property AttributeStyle As Style = New TextStyle(Brushes.Red, Nothing, FontStyle.Regular)
        Public Property LinkStyle As Style = New TextStyle(Brushes.Blue, Nothing, FontStyle.Underline)

        Public Sub HighlightSyntax(language As Language, range As Range)
            Dim pass As New StylingPass(range)
            range.tb.BeginUpdate()
            Try
                range.ClearStyle()
                Select Case language
                    Case Language.CSharp
                        pass.CommentsAndStrings(GreenStyle, BrownStyle, "//.*$|/\*[\s\S]*?\*/", "@""(?:[^""]|"""")*""|""(?:\\.|[^""\\\n])*""|'(?:\\.|[^'\\\n])*'")
                        pass.Rule(GrayStyle, "^\s*#.*$", RegexOptions.Multiline)
                        pass.Rule(BlueBoldStyle, "\b(class|struct|interface|enum)\s+(?<range>\w+)")
                        pass.Rule(MagentaStyle, Numbers)
                        pass.Keywords(BlueStyle, CSharpKeywords, False)
                    Case Language.VB
                        pass.CommentsAndStrings(GreenStyle, BrownStyle, "'.*$|\bREM\b.*$", """(?:[^""\n]|"""")*""")
                        pass.Rule(GrayStyle, "^\s*#.*$", RegexOptions.Multiline)
                        pass.Rule(BlueBoldStyle, "\b(Class|Structure|Module|Interface|Enum)\s+(?<range>\w+)", RegexOptions.IgnoreCase)
                        pass.Rule(MagentaStyle, Numbers)
                        pass.Keywords(BlueStyle, VBKeywords, True)
                    Case Language.JS
                        pass.CommentsAndStrings(GreenStyle, BrownStyle, "//.*$|/\*[\s\S]*?\*/", """(?:\\.|[^""\\\n])*""|'(?:\\.|[^'\\\n])*'|`(?:\\.|[^`\\])*`")
                        pass.Rule(MagentaStyle, Numbers)
                        pass.Keywords(BlueStyle, JSKeywords, False)
                    Case Language.Lua
                        pass.CommentsAndStrings(GreenStyle, BrownStyle, "--\[\[[\s\S]*?\]\]|--.*$", """(?:\\.|[^""\\\n])*""|'(?:\\.|[^'\\\n])*'|\[\[[\s\S]*?\]\]")
                        pass.Rule(MagentaStyle, Numbers)
                        pass.Keywords(BlueStyle, LuaKeywords, False)
                    Case Language.SQL
                        pass.CommentsAndStrings(GreenStyle, BrownStyle, "--.*$|/\*[\s\S]*?\*/", "'(?:[^']|'')*'")
                        pass.Rule(MaroonStyle, "@\w+")
                        pass.Rule(MagentaStyle, Numbers)
                        pass.Keywords(BlueStyle, SQLKeywords, True)
                        pass.Keywords(MaroonStyle, SQLFunctions, True)
                        pass.Keywords(BlueBoldStyle, SQLTypes, True)
                    Case Language.PHP
                        pass.Rule(RedStyle, "<\?php|<\?=|\?>")
                        pass.CommentsAndStrings(GreenStyle, BrownStyle, "//.*$|#.*$|/\*[\s\S]*?\*/", """(?:\\.|[^""\\])*""|'(?:\\.|[^'\\])*'")
                        pass.Rule(MaroonStyle, "\$\w+")
                        pass.Rule(MagentaStyle, Numbers)
                        pass.Keywords(BlueStyle, PHPKeywords, True)
                    Case Language.HTML
                        Markup(pass, False)
                    Case Language.XML
                        Markup(pass, True)
                End Select
            Finally
                range.tb.EndUpdate()
            End Try
        End Sub

        Private Sub Markup(pass As StylingPass, isXml As Boolean)
            pass.Rule(GreenStyle, "<!--[\s\S]*?-->")
            If isXml Then
                pass.Rule(GrayStyle, "<!\[CDATA\[[\s\S]*?\]\]>|<\?[\s\S]*?\?>")
            Else
                pass.Rule(GrayStyle, "<![A-Za-z][^>]*>")
            End If
            Dim attribute As New Regex("(?<name>[\w:.-]+)\s*=\s*(?<value>""[^""]*""|'[^']*'|[^\s""'>]+)")
            For Each tag As Match In Regex.Matches(pass.Text, "(?<open></?)(?<name>[A-Za-z_][\w:.-]*)(?<attributes>[^<>]*?)(?<close>/?>)")
                If Not pass.Mark(BlueStyle, tag.Groups("open")) Then Continue For
                pass.Mark(MaroonStyle, tag.Groups("name"))
                Dim attributes As Group = tag.Groups("attributes")
                Dim found As Match = attribute.Match(pass.Text, attributes.Index, attributes.Length)
                While found.Success
                    pass.Mark(AttributeStyle, found.Groups("name"))
                    pass.Mark(BrownStyle, found.Groups("value"))
                    found = found.NextMatch()
                End While
                pass.Mark(BlueStyle, tag.Groups("close"))
            Next
            pass.Rule(RedStyle, "&[#\w]+;")
        End Sub

        ''' <summary>Styles one range; each character takes the first rule that reaches it.</summary>
        Private Class StylingPass
            Private ReadOnly tb As FastColoredTextBox
            Private ReadOnly offset As Integer
            Private ReadOnly claimed() As Boolean

            Friend ReadOnly Text As String

            Friend Sub New(range As Range)
                tb = range.tb
                offset = range.StartIndex
                Text = range.Text
                ReDim claimed(Text.Length)
            End Sub

            ''' <summary>Styles the matches, or their "range" group, that reach no styled character.</summary>
            Friend Sub Rule(style As Style, pattern As String, Optional options As RegexOptions = RegexOptions.None)
                For Each m As Match In Regex.Matches(Text, pattern, options)
                    Mark(style, Range.StyledPart(m))
                Next
            End Sub

            Friend Sub Keywords(style As Style, words As String, ignoreCase As Boolean)
                Rule(style, "\b(" & words.Replace(" ", "|") & ")\b", If(ignoreCase, RegexOptions.IgnoreCase, RegexOptions.None))
            End Sub

            ''' <summary>Comments and strings in one scan, so that whichever starts first wins.</summary>
            Friend Sub CommentsAndStrings(commentStyle As Style, stringStyle As Style, commentPattern As String, stringPattern As String)
                Dim pattern As String = "(?<comment>" & commentPattern & ")|(?<string>" & stringPattern & ")"
                For Each m As Match In Regex.Matches(Text, pattern, RegexOptions.Multiline)
                    Mark(If(m.Groups("comment").Success, commentStyle, stringStyle), m)
                Next
            End Sub

            Friend Function Mark(style As Style, part As Group) As Boolean
                If Not part.Success OrElse part.Length = 0 Then Return False
                For i As Integer = part.Index To part.Index + part.Length - 1
                    If claimed(i) Then Return False
                Next
                For i As Integer = part.Index To part.Index + part.Length - 1
                    claimed(i) = True
                Next
                style.Apply(tb, offset + part.Index, part.Length)
                Return True
            End Function
        End Class

    End Class

End Namespace
