' Supplies hover help for the code editor by filling the ToolTipNeeded event arguments of
' RichTextBox1 with a title, an info icon and a description for the word under the mouse. The
' language is chosen from the text of ComboBox1's selected item: when it contains "html" the
' hovered word is looked up as an HTML tag name, and when it contains "vb.net" it is looked up as
' a Visual Basic keyword or type name. HTML lookups produce a description only when the hovered
' word appears as a tag somewhere on the same editor line, while VB.NET lookups match the word
' wherever it appears. Each lookup is one ordered ElseIf chain in which the first equal name sets
' the text and returns. A word with no entry leaves the description unset, though the title and
' icon may already have been written.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever the editor asks for a tooltip, and writes its result only into e, never into
    ''' the editor or the form. SelectedItem is an Object and ToLower is resolved late-bound on it,
    ''' so the handler relies on a selected item whose runtime value is a string being present when
    ''' the event fires. The html test runs before the vb.net test, so an item whose text contains
    ''' both substrings takes the HTML path.
    ''' </summary>
    Private Sub RichTextBox1_ToolTipNeeded(sender As Object, e As FastColoredTextBoxNS.ToolTipNeededEventArgs) Handles RichTextBox1.ToolTipNeeded
        ' Contains is a substring test on the lowercased item text, so any item holding html in
        ' any case, such as "HTML" or "XHTML", selects this branch.
        If ComboBox1.SelectedItem.ToLower.Contains("html") Then
            ' An empty or missing hovered word, as over whitespace, leaves e untouched, so neither
            ' a title nor an icon is set.
            If Not String.IsNullOrEmpty(e.HoveredWord) Then
                ' The whole line under the mouse is read by its index in e.Place; the tag test
                ' below looks at this line as a whole, not at the hovered position within it.
                Dim line As String = RichTextBox1.GetLineText(e.Place.iLine)
                ' Removing spaces lets tags typed with inner spacing still match, e.g. "< div
                ' class=x >" becomes "<divclass=x>", which contains "<div". Only the space
                ' character is removed, so tabs inside a tag stay in place.
                line = line.Replace(" ", "")
                ' The default title is the lowercased opening and closing pair, e.g. hovering
                ' "DIV" gives "<div></div>". Entries that need to show a parent element or a
                ' single tag overwrite it below. Because it is set before the tag test, it stays
                ' on e even when no entry matches.
                e.ToolTipTitle = "<" + e.HoveredWord.ToLower + ">" + "</" + e.HoveredWord.ToLower + ">"
                ' The icon is set up front for the same reason and is shared by every HTML entry.
                e.ToolTipIcon = ToolTipIcon.Info
                ' The tag test is case-sensitive and uses the word as typed, so hovering "Div" on
                ' a line holding "<div>" fails while "<Div>" passes. The "<" + word form also
                ' matches longer names, e.g. hovering "p" on a line holding "<pre>" passes because
                ' "<pre>" contains "<p". The "<!" form is what lets the doctype entry match. A
                ' word that appears only as plain text, on a line with no matching tag, gets no
                ' description.
                If line.Contains("<" + e.HoveredWord + ">") OrElse line.Contains("</" + e.HoveredWord + ">") OrElse line.Contains("<" + e.HoveredWord) OrElse line.Contains("<!" + e.HoveredWord) Then
                    ' Entries compare the lowercased word, so case matters only for the line test
                    ' above. Each name appears once and each branch returns, so the first equal
                    ' name decides the result.
                    If e.HoveredWord.ToLower = "html" Then
                        ' On a line "<!DOCTYPE html>", space removal yields "<!DOCTYPEhtml>",
                        ' which holds none of "<html", "</html>" or "<!html". Hovering "html"
                        ' there therefore gets no description; it needs a line with a real html
                        ' tag.
                        e.ToolTipText = "The <html> tag tells the browser that this is an HTML document. The <html> tag also represents the root of an HTML document."
                        Return
                    ElseIf e.HoveredWord.ToLower = "head" Then
                        ' On a line holding "<header>", a hovered "head" elsewhere on that line
                        ' passes the tag test because "<header>" contains "<head", and lands on
                        ' this entry rather than the header one.
                        e.ToolTipText = "The <head> element is a container for all the head elements."
                        Return
                    ElseIf e.HoveredWord.ToLower = "doctype" Then
                        ' The default title would read "<doctype></doctype>", so it is replaced by
                        ' the declaration form. The word reaches here through the "<!" + word
                        ' test, e.g. "<!DOCTYPEhtml>" contains "<!DOCTYPE".
                        e.ToolTipTitle = "<!DOCTYPE>"
                        e.ToolTipText = "The <!DOCTYPE> declaration is not an HTML tag; it is an instruction to the web browser about what version of HTML the page is written in."
                        Return
                    ElseIf e.HoveredWord.ToLower = "a" Then
                        ' Single-letter names pass the tag test on any line holding a tag that
                        ' starts with that letter. For example, hovering "a" on a line with
                        ' "<abbr>", "<address>" or "<aside>" reaches this entry.
                        e.ToolTipText = "The <a> tag defines a hyperlink, which is used to link from one page to another using the attribute 'href'."
                        Return
                    ElseIf e.HoveredWord.ToLower = "abbr" Then
                        e.ToolTipText = "The <abbr> tag indicates an abbreviation or an acronym, like 'WWW' or 'NATO'."
                        Return
                    ElseIf e.HoveredWord.ToLower = "acronym" Then
                        ' Tags absent from HTML5, such as acronym, applet, basefont, big, center,
                        ' dir, font, frame, noframes, strike and tt, still have entries; their
                        ' text states the HTML5 status before the description.
                        e.ToolTipText = "The <acronym> tag is not supported in HTML5. Use the <abbr> tag instead. The <acronym> tag defines an acronym."
                        Return
                    ElseIf e.HoveredWord.ToLower = "address" Then
                        e.ToolTipText = "The <address> tag defines the contact information for the author/owner of a document or an article."
                        Return
                    ElseIf e.HoveredWord.ToLower = "applet" Then
                        e.ToolTipText = "The <applet> tag is not supported in HTML5. Use the <object> tag instead. The <applet> tag defines an embedded applet."
                        Return
                    ElseIf e.HoveredWord.ToLower = "area" Then
                        ' Entries for tags that must sit inside another element replace the
                        ' default pair with the parent, here "<map><area></map>". The title then
                        ' shows where the tag may appear instead of a closing tag.
                        e.ToolTipTitle = "<map><area></map>"
                        e.ToolTipText = "The <area> tag defines an area inside an image-map (an image-map is an image with clickable areas). The <area> element is always nested inside a <map> tag"
                        Return
                    ElseIf e.HoveredWord.ToLower = "article" Then
                        e.ToolTipText = "The <article> tag specifies independent, self-contained content."
                        Return
                    ElseIf e.HoveredWord.ToLower = "aside" Then
                        e.ToolTipText = "The <aside> tag defines some content aside from the content it is placed in."
                        Return
                    ElseIf e.HoveredWord.ToLower = "audio" Then
                        e.ToolTipText = "The <audio> tag defines sound, such as music or other audio streams. Supported formats: MP3, WAV and Ogg"
                        Return
                    ElseIf e.HoveredWord.ToLower = "b" Then
                        ' Hovering "b" also passes the tag test on lines holding "<base",
                        ' "<basefont", "<bdi", "<bdo", "<big", "<blockquote", "<body", "<br" or
                        ' "<button", since each begins with "<b".
                        e.ToolTipText = "The <b> tag specifies bold text."
                        Return
                    ElseIf e.HoveredWord.ToLower = "base" Then
                        ' The head-only entries base, basefont, link, meta, style and title all
                        ' show their head container in the title.
                        e.ToolTipTitle = "<head><base></head>"
                        e.ToolTipText = "The <base> tag specifies the base URL/target for all relative URLs in a document."
                        Return
                    ElseIf e.HoveredWord.ToLower = "basefont" Then
                        e.ToolTipTitle = "<head><basefont/></head>"
                        e.ToolTipText = "The <basefont> tag is not supported in HTML5. Use CSS instead. The <basefont> tag specifies a default font-color, font-size, or font-family for all the text in a document."
                        Return
                    ElseIf e.HoveredWord.ToLower = "bdi" Then
                        e.ToolTipText = "The <bdi> tag isolates a part of text that might be formatted in a different direction from other text outside it. Bdi stands for Bi-directional Isolation."
                        Return
                    ElseIf e.HoveredWord.ToLower = "bdo" Then
                        e.ToolTipText = "The <bdo> tag is used to override the current text direction."
                        Return
                    ElseIf e.HoveredWord.ToLower = "big" Then
                        e.ToolTipText = "The <big> tag is not supported in HTML5. Use CSS instead. The <big> tag defines bigger text."
                        Return
                    ElseIf e.HoveredWord.ToLower = "blockquote" Then
                        e.ToolTipText = "The <blockquote> tag specifies a section that is quoted from another source."
                        Return
                    ElseIf e.HoveredWord.ToLower = "br" Then
                        ' Here the title is just the opening tag "<br>" instead of the default
                        ' "<br></br>"; the embed entry does the same.
                        e.ToolTipTitle = "<br>"
                        e.ToolTipText = "The <br> tag inserts a single line break. "
                        Return
                    ElseIf e.HoveredWord.ToLower = "button" Then
                        e.ToolTipText = "The <button> tag defines a clickable button. The difference between buttons created by <input> tag and <button> tag is that inside a <button> element you can put content, like text or images."
                        Return
                    ElseIf e.HoveredWord.ToLower = "canvas" Then
                        e.ToolTipText = "The <canvas> tag is used to draw graphics, on the fly, via scripting (usually JavaScript)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "caption" Then
                        e.ToolTipText = "The <caption> tag defines a table caption. The <caption> tag must be inserted immediately after the <table> tag."
                        Return
                    ElseIf e.HoveredWord.ToLower = "center" Then
                        e.ToolTipText = "The <center> tag is not supported in HTML5. Use CSS instead. The <center> tag is used to center-align text."
                        Return
                    ElseIf e.HoveredWord.ToLower = "cite" Then
                        e.ToolTipText = "The <cite> tag defines the title of a work (e.g. a book, a song, a movie, a TV show, a painting, a sculpture, etc.)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "code" Then
                        e.ToolTipText = "The <code> tag is a phrase tag. It defines a piece of computer code."
                        Return
                    ElseIf e.HoveredWord.ToLower = "col" Then
                        ' On a line holding "<colgroup>", a hovered "col" passes the tag test
                        ' since "<colgroup>" contains "<col".
                        e.ToolTipText = "The <col> tag specifies column properties for each column within a <colgroup> element."
                        Return
                    ElseIf e.HoveredWord.ToLower = "colgroup" Then
                        e.ToolTipText = "The <colgroup> tag specifies a group of one or more columns in a table for formatting."
                        Return
                    ElseIf e.HoveredWord.ToLower = "command" Then
                        e.ToolTipText = "The <command> tag defines a command (a radiobutton, a checkbox, or a command button) that the user can invoke."
                        Return
                    ElseIf e.HoveredWord.ToLower = "datalist" Then
                        e.ToolTipText = "The <datalist> tag specifies a list of pre-defined options for an <input> element."
                        Return
                    ElseIf e.HoveredWord.ToLower = "dd" Then
                        ' The description-list items dd and dt show their dl parent in the title,
                        ' while dl itself keeps the default pair.
                        e.ToolTipTitle = "<dl><dd></dd></dl>"
                        e.ToolTipText = "The <dd> tag is used to describe a term/name in a description list. The <dd> tag is used in conjunction with <dl> (defines a description list) and <dt> (defines terms/names)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "del" Then
                        e.ToolTipText = "The <del> tag defines text that has been deleted from a document."
                        Return
                    ElseIf e.HoveredWord.ToLower = "details" Then
                        e.ToolTipText = "The <details> tag specifies additional details that the user can view or hide on demand."
                        Return
                    ElseIf e.HoveredWord.ToLower = "dfn" Then
                        e.ToolTipText = "The <dfn> tag is a phrase tag. It defines a definition term."
                        Return
                    ElseIf e.HoveredWord.ToLower = "dialog" Then
                        e.ToolTipText = "The <dialog> tag defines a a dialog box, inpector, or window."
                        Return
                    ElseIf e.HoveredWord.ToLower = "dir" Then
                        e.ToolTipText = "The <dir> tag is not supported in HTML5. Use CSS instead. The <dir> tag is used to list directory titles."
                        Return
                    ElseIf e.HoveredWord.ToLower = "div" Then
                        e.ToolTipText = "The <div> tag defines a division or a section in an HTML document. The <div> tag is used to group block-elements to format them with CSS."
                        Return
                    ElseIf e.HoveredWord.ToLower = "dl" Then
                        e.ToolTipText = "The <dl> tag defines a description list. The <dl> tag is used in conjunction with <dt> (defines terms/names) and <dd> (describes each term/name)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "dt" Then
                        e.ToolTipTitle = "<dl><dt></dt></dl>"
                        e.ToolTipText = "The <dt> tag defines a term/name in a description list. The <dt> tag is used in conjunction with <dl> (defines a description list) and <dd> (describes each term/name)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "em" Then
                        e.ToolTipText = "The <em> tag is a phrase tag. It renders as emphasized text."
                        Return
                    ElseIf e.HoveredWord.ToLower = "embed" Then
                        ' Like br, the title is reduced to the single opening tag.
                        e.ToolTipTitle = "<embed>"
                        e.ToolTipText = "The <embed> tag defines a container for an external application or interactive content (a plug-in)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "fieldset" Then
                        e.ToolTipText = "The <fieldset> tag is used to group related elements in a form. The <fieldset> tag draws a box around the related elements."
                        Return
                    ElseIf e.HoveredWord.ToLower = "figcaption" Then
                        e.ToolTipTitle = "<figure><figcaption></figcaption></figure>"
                        e.ToolTipText = "The <figcaption> tag defines a caption for a <figure> element."
                        Return
                    ElseIf e.HoveredWord.ToLower = "figure" Then
                        e.ToolTipText = "The <figure> tag specifies self-contained content, like illustrations, diagrams, photos, code listings, etc."
                        Return
                    ElseIf e.HoveredWord.ToLower = "font" Then
                        e.ToolTipText = "The <font> tag is not supported in HTML5. Use CSS instead. The <font> tag specifies the font face, font size, and font color of text."
                        Return
                    ElseIf e.HoveredWord.ToLower = "footer" Then
                        e.ToolTipText = "The <footer> tag defines a footer for a document or section"
                        Return
                    ElseIf e.HoveredWord.ToLower = "form" Then
                        e.ToolTipText = "The <form> tag is used to create an HTML form for user input."
                        Return
                    ElseIf e.HoveredWord.ToLower = "frame" Then
                        ' The frameset parent is shown in the title; the frameset entry below
                        ' keeps the default pair.
                        e.ToolTipTitle = "<frameset><frame></frameset>"
                        e.ToolTipText = "The <frame> tag is not supported in HTML5. The <frame> tag defines one particular window (frame) within a <frameset>."
                        Return
                    ElseIf e.HoveredWord.ToLower = "frameset" Then
                        e.ToolTipText = "The <frameset> element holds one or more <frame> elements. Each <frame> element can hold a separate document."
                        Return
                    ElseIf e.HoveredWord.ToLower = "header" Then
                        e.ToolTipText = "The <header> tag specifies a header for a document or section."
                        Return
                    ElseIf e.HoveredWord.ToLower Like "h[1-6]" Then
                        ' Lowercasing changes only this local copy, which is used just for the
                        ' heading check that follows.
                        line = line.ToLower()
                        ' Any heading level on the line passes this check, so hovering "h2" on a
                        ' line holding "<h2>" gives the same shared title covering all six levels
                        ' as hovering "h5" on a line holding "<h5>".
                        If line.Contains("h1") OrElse line.Contains("h2") OrElse line.Contains("h3") OrElse line.Contains("h4") OrElse line.Contains("h5") OrElse line.Contains("h6") Then
                            e.ToolTipTitle = "<h1> to <h6>"
                            e.ToolTipText = "The <h1> to <h6> tags are used to define HTML headings. <h1> defines the most important heading. <h6> defines the least important heading."
                            Return
                        End If
                    ElseIf e.HoveredWord.ToLower = "hr" Then
                        e.ToolTipText = "The <hr> tag defines a thematic break in an HTML page (e.g. a shift of topic). The <hr> element is used to separate content (or define a change) in an HTML page."
                        Return
                    ElseIf e.HoveredWord.ToLower = "i" Then
                        e.ToolTipText = "The content of the <i> tag is usually displayed in italic."
                        Return
                    ElseIf e.HoveredWord.ToLower = "iframe" Then
                        e.ToolTipText = "The <iframe> tag specifies an inline frame. An inline frame is used to embed another document within the current HTML document."
                        Return
                    ElseIf e.HoveredWord.ToLower = "img" Then
                        e.ToolTipText = "The <img> tag defines an image in an HTML page. The <img> tag has a required attribute: src. Src specifies the source of the image."
                        Return
                    ElseIf e.HoveredWord.ToLower = "input" Then
                        e.ToolTipText = "The <input> tag specifies an input field where the user can enter data. An input field can vary in many ways, depending on the type attribute."
                        Return
                    ElseIf e.HoveredWord.ToLower = "ins" Then
                        e.ToolTipText = "The <ins> tag defines a text that has been inserted into a document."
                        Return
                    ElseIf e.HoveredWord.ToLower = "kbd" Then
                        e.ToolTipText = "The <kbd> tag is a phrase tag. It defines keyboard input."
                        Return
                    ElseIf e.HoveredWord.ToLower = "keygen" Then
                        e.ToolTipText = "The <keygen> tag specifies a key-pair generator field used for forms."
                        Return
                    ElseIf e.HoveredWord.ToLower = "label" Then
                        e.ToolTipText = "The <label> tag defines a label for an <input> element."
                        Return
                    ElseIf e.HoveredWord.ToLower = "legend" Then
                        ' The title shows the full form, fieldset and legend path, the deepest
                        ' nesting any entry in this chain displays.
                        e.ToolTipTitle = "<form><fieldset><legend></legend></fieldset></form>"
                        e.ToolTipText = "The <legend> tag defines a caption for the <fieldset> element."
                        Return
                    ElseIf e.HoveredWord.ToLower = "li" Then
                        ' Two possible parents are joined in one title with "or"; the option,
                        ' source and track entries use the same form.
                        e.ToolTipTitle = "<ol><li></li></ol> or <ul><li></li></ul>"
                        e.ToolTipText = "The <li> tag defines a list item. The <li> tag is used in ordered lists(<ol>), unordered lists (<ul>), and in menu lists (<menu>)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "link" Then
                        e.ToolTipTitle = "<head><link></head>"
                        e.ToolTipText = "The <link> tag defines the relationship between a document and an external resource."
                        Return
                    ElseIf e.HoveredWord.ToLower = "map" Then
                        e.ToolTipText = "The <map> tag is used to define a client-side image-map. An image-map is an image with clickable areas."
                        Return
                    ElseIf e.HoveredWord.ToLower = "mark" Then
                        e.ToolTipText = "The <mark> tag defines marked text."
                        Return
                    ElseIf e.HoveredWord.ToLower = "menu" Then
                        e.ToolTipText = "The <menu> tag is used for context menus, toolbars and for listing form controls and commands."
                        Return
                    ElseIf e.HoveredWord.ToLower = "meta" Then
                        e.ToolTipTitle = "<head><meta></head>"
                        e.ToolTipText = "The <meta> tag provides metadata about the HTML document. Metadata will not be displayed on the page, but will be machine parsable."
                        Return
                    ElseIf e.HoveredWord.ToLower = "meter" Then
                        e.ToolTipText = "The <meter> tag defines a scalar measurement within a known range, or a fractional value. This is also known as a gauge."
                        Return
                    ElseIf e.HoveredWord.ToLower = "nav" Then
                        e.ToolTipText = "The <nav> tag defines a set of navigation links."
                        Return
                    ElseIf e.HoveredWord.ToLower = "noframes" Then
                        e.ToolTipTitle = "<frameset><noframes></noframes></frameset>"
                        e.ToolTipText = "This tag is not supported in HTML5. The <noframes> tag is a fallback tag for browsers that do not support frames. It can contain all the HTML elements that you can find inside the <body> element of a normal HTML page."
                        Return
                    ElseIf e.HoveredWord.ToLower = "noscript" Then
                        e.ToolTipText = "The <noscript> tag defines an alternate content for users that have disabled scripts in their browser or have a browser that doesn’t support script."
                        Return
                    ElseIf e.HoveredWord.ToLower = "object" Then
                        e.ToolTipText = "The <object> tag defines an embedded object within an HTML document. Use this element to embed multimedia (like audio, video, Java applets, ActiveX, PDF, and Flash) in your web pages"
                        Return
                    ElseIf e.HoveredWord.ToLower = "ol" Then
                        e.ToolTipText = "The <ol> tag defines an ordered list. An ordered list can be numerical or alphabetical."
                        Return
                    ElseIf e.HoveredWord.ToLower = "optgroup" Then
                        e.ToolTipText = "The <optgroup> is used to group related options in a drop-down list."
                        Return
                    ElseIf e.HoveredWord.ToLower = "option" Then
                        e.ToolTipTitle = "<select><option></option></select> Or <datalist><option></option></datalist>"
                        e.ToolTipText = "The <option> tag defines an option in a select list. <option> elements go inside a <select> or <datalist> element."
                        Return
                    ElseIf e.HoveredWord.ToLower = "output" Then
                        e.ToolTipText = "The <output> tag represents the result of a calculation (like one performed by a script)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "p" Then
                        e.ToolTipText = "The <p> tag defines a paragraph."
                        Return
                    ElseIf e.HoveredWord.ToLower = "param" Then
                        e.ToolTipTitle = "<object><param></object>"
                        e.ToolTipText = "The <param> tag is used to define parameters for plugins embedded with an <object> element."
                        Return
                    ElseIf e.HoveredWord.ToLower = "pre" Then
                        e.ToolTipText = "The <pre> tag defines preformatted text."
                        Return
                    ElseIf e.HoveredWord.ToLower = "progress" Then
                        e.ToolTipText = "The <progress> tag represents the progress of a task (progress bar)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "q" Then
                        e.ToolTipText = "The <q> tag defines a short quotation."
                        Return
                    ElseIf e.HoveredWord.ToLower = "rp" Then
                        e.ToolTipTitle = "<ruby><rp></rp></ruby>"
                        e.ToolTipText = "The <rp> tag defines what to show if a browser does NOT support ruby annotations."
                        Return
                    ElseIf e.HoveredWord.ToLower = "rt" Then
                        e.ToolTipTitle = "<ruby><rt></rt></ruby>"
                        e.ToolTipText = "The <rt> tag defines an explanation or pronunciation of characters (for East Asian typography) in a ruby annotation."
                        Return
                    ElseIf e.HoveredWord.ToLower = "ruby" Then
                        e.ToolTipText = "The <ruby> tag specifies a ruby annotation. Ruby annotations are used for East Asian typography, to show the pronunciation of East Asian characters."
                        Return
                    ElseIf e.HoveredWord.ToLower = "s" Then
                        e.ToolTipText = "The <s> tag specifies text that is no longer correct, accurate or relevant."
                        Return
                    ElseIf e.HoveredWord.ToLower = "samp" Then
                        e.ToolTipText = "The <samp> tag is a phrase tag. It defines sample output from a computer program."
                        Return
                    ElseIf e.HoveredWord.ToLower = "script" Then
                        e.ToolTipText = "The <script> tag is used to define a client-side script, such as a JavaScript."
                        Return
                    ElseIf e.HoveredWord.ToLower = "section" Then
                        e.ToolTipText = "The <section> tag defines sections in a document, such as chapters, headers, footers, or any other sections of the document."
                        Return
                    ElseIf e.HoveredWord.ToLower = "select" Then
                        e.ToolTipText = "The <select> element is used to create a drop-down list."
                        Return
                    ElseIf e.HoveredWord.ToLower = "small" Then
                        e.ToolTipText = "The <small> tag defines smaller text (and other side comments)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "source" Then
                        ' Either of two media elements may hold source, so both parents are shown,
                        ' joined with "Or".
                        e.ToolTipTitle = "<audio><source></audio> Or <video><source></video>"
                        e.ToolTipText = "The <source> tag is used to specify multiple media resources for media elements, such as <video> and <audio>."
                        Return
                    ElseIf e.HoveredWord.ToLower = "span" Then
                        e.ToolTipText = "The <span> tag is used to group inline-elements in a document. The <span> tag provides a way to add a hook to a part of a text or a part of a document."
                        Return
                    ElseIf e.HoveredWord.ToLower = "strike" Then
                        e.ToolTipText = "The <strike> tag is not supported in HTML5. Use the <del> tag instead. The <strike> tag defines strikethrough text."
                        Return
                    ElseIf e.HoveredWord.ToLower = "strong" Then
                        e.ToolTipText = "The <strong> tag is a phrase tag. It defines important text."
                        Return
                    ElseIf e.HoveredWord.ToLower = "style" Then
                        e.ToolTipTitle = "<head><style></style></head>"
                        e.ToolTipText = "The <style> tag is used to define style information for an HTML document."
                        Return
                    ElseIf e.HoveredWord.ToLower = "sub" Then
                        e.ToolTipText = "The <sub> tag defines subscript text. Subscript text appears half a character below the baseline."
                        Return
                    ElseIf e.HoveredWord.ToLower = "summary" Then
                        e.ToolTipTitle = "<details><summary></summary></details>"
                        e.ToolTipText = "The <summary> tag defines a visible heading for the <details> element. The heading can be clicked to view/hide the details."
                        Return
                    ElseIf e.HoveredWord.ToLower = "sup" Then
                        e.ToolTipText = "The <sup> tag defines superscript text. Superscript text appears half a character above the baseline."
                        Return
                    ElseIf e.HoveredWord.ToLower = "table" Then
                        e.ToolTipText = "The <table> tag defines an HTML table. An HTML table consists of the <table> element and one or more <tr>, <th>, and <td> elements."
                        Return
                    ElseIf e.HoveredWord.ToLower = "tbody" Then
                        ' The three table-section entries, tbody, tfoot and thead, each show a
                        ' table parent, while td and th show the full table and row path.
                        e.ToolTipTitle = "<table><tbody></tbody></table>"
                        e.ToolTipText = "The <tbody> tag is used to group the body content in an HTML table. The <tbody> element is used in conjunction with the <thead> and <tfoot> elements to specify each part of a table (body, header, footer)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "td" Then
                        e.ToolTipTitle = "<table><tr><td></td></tr></table>"
                        e.ToolTipText = "The <td> tag defines a standard cell in an HTML table."
                        Return
                    ElseIf e.HoveredWord.ToLower = "textarea" Then
                        e.ToolTipText = "The <textarea> tag defines a multi-line text input control."
                        Return
                    ElseIf e.HoveredWord.ToLower = "tfoot" Then
                        e.ToolTipTitle = "<table><tfoot></tfoot></table>"
                        e.ToolTipText = "The <tfoot> tag is used to group footer content in an HTML table. The <tfoot> element is used in conjunction with the <thead> and <tbody> elements to specify each part of a table (footer, header, body)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "th" Then
                        e.ToolTipTitle = "<table><tr><th></th></tr></table>"
                        e.ToolTipText = "The <th> tag defines a header cell in an HTML table."
                        Return
                    ElseIf e.HoveredWord.ToLower = "thead" Then
                        e.ToolTipTitle = "<table><thead></thead></table>"
                        e.ToolTipText = "The <thead> tag is used to group header content in an HTML table. The <thead> element is used in conjunction with the <tbody> and <tfoot> elements to specify each part of a table (header, body, footer)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "time" Then
                        e.ToolTipText = "The <time> tag defines either a time (24 hour clock), or a date in the Gregorian calendar, optionally with a time and a time-zone offset."
                        Return
                    ElseIf e.HoveredWord.ToLower = "title" Then
                        ' Hovering "title" needs "<title" on the line; the same word used as
                        ' ordinary text on a line without that tag gets nothing.
                        e.ToolTipTitle = "<head><title></title></head>"
                        e.ToolTipText = "The <title> tag is required in all HTML documents and it defines the title of the document."
                        Return
                    ElseIf e.HoveredWord.ToLower = "tr" Then
                        e.ToolTipTitle = "<table><tr></tr></table>"
                        e.ToolTipText = "The <tr> tag defines a row in an HTML table. A <tr> element contains one or more <th> or <td> elements."
                        Return
                    ElseIf e.HoveredWord.ToLower = "track" Then
                        e.ToolTipTitle = "<audio><track></audio> Or <video><track></video>"
                        e.ToolTipText = "The <track> tag specifies text tracks for media elements (<audio> and <video>)."
                        Return
                    ElseIf e.HoveredWord.ToLower = "tt" Then
                        e.ToolTipText = "The <tt> tag is not supported in HTML5. Use CSS instead. The <tt> tag defines teletype text."
                        Return
                    ElseIf e.HoveredWord.ToLower = "u" Then
                        e.ToolTipText = "The <u> tag represents some text that should be stylistically different from normal text, such as misspelled words or proper nouns in Chinese."
                        Return
                    ElseIf e.HoveredWord.ToLower = "ul" Then
                        e.ToolTipText = "The <ul> tag defines an unordered (bulleted) list. Use the <ul> tag together with the <li> tag to create unordered lists."
                        Return
                    ElseIf e.HoveredWord.ToLower = "var" Then
                        e.ToolTipText = "The <var> tag is a phrase tag. It defines a variable."
                        Return
                    ElseIf e.HoveredWord.ToLower = "video" Then
                        e.ToolTipText = "The <video> tag specifies video, such as a movie clip or other video streams. Supported formats: MP4, WebM and Ogg"
                        Return
                    ElseIf e.HoveredWord.ToLower = "wbr" Then
                        e.ToolTipText = "The <wbr> (Word Break Opportunity) tag specifies where in a text it would be ok to add a line-break."
                        Return
                    ElseIf e.HoveredWord.ToLower = "body" Then
                        e.ToolTipText = "The <body> tag defines the document's body. The <body> element contains all the contents of an HTML document, such as text, hyperlinks, images, tables, lists, etc."
                        Return
                    End If
                End If
            End If
        ElseIf ComboBox1.SelectedItem.ToLower.Contains("vb.net") Then
            ' Unlike the HTML branch, no line content is examined, so a keyword is described
            ' wherever it appears, e.g. inside a string literal or a comment.
            If Not String.IsNullOrEmpty(e.HoveredWord) Then
                ' Lookups use the lowercased word, so "Integer", "INTEGER" and "integer" all reach
                ' the same entry.
                Dim word = e.HoveredWord.ToLower
                ' The title keeps the word as typed, e.g. "Int32", unless an entry replaces it.
                e.ToolTipTitle = e.HoveredWord
                e.ToolTipIcon = ToolTipIcon.Info
                ' Angle brackets in these outlines mark placeholders and square brackets mark
                ' optional parts.
                If word = "if" Then
                    e.ToolTipText = "If <condition> ...[ElseIf <elseIfCondition>][...]...[Else]...End If"
                    Return
                ElseIf word = "string" Then
                    e.ToolTipText = "Represents text as a series of Unicode characters."
                    Return
                ElseIf word = "true" OrElse word = "false" OrElse word = "boolean" OrElse word = "not" Then
                    e.ToolTipTitle = "Boolean"
                    e.ToolTipText = "Represents a Boolean value."
                    Return
                ElseIf word = "with" Then
                    e.ToolTipText = "With <objectName> ...End With"
                    Return
                ElseIf word = "do" Then
                    ' vbCrLf splits the text into three tooltip lines: the statement name, a
                    ' one-sentence summary and the syntax outline.
                    e.ToolTipText = "Do...Loop statement" & vbCrLf & "Repeats a block of statements while a Boolean condition is true, or until the condition becomes true. " & vbCrLf & "Do...Loop {While | Until} <condition>"
                    Return
                ElseIf word = "do until" Then
                    e.ToolTipText = "Do Until...Loop statement" & vbCrLf & "Repeats a block of statements until a Boolean condition becomes true." & vbCrLf & "Do Until <condition>...Loop"
                    Return
                ElseIf word = "do while" Then
                    e.ToolTipText = "Do While...Loop statement" & vbCrLf & "Repeats a block of statements while a Boolean condition is true." & vbCrLf & "Do While <condition>...Loop"
                    Return
                ElseIf word = "integer" OrElse word = "int32" Then
                    e.ToolTipText = "Represents a 32-bit signed integer."
                    Return
                ElseIf word = "uinteger" OrElse word = "uint32" Then
                    e.ToolTipText = "Represents a 32-bit unsigned integer."
                    Return
                ElseIf word = "long" OrElse word = "int64" Then
                    e.ToolTipText = "Represents a 64-bit signed integer."
                    Return
                ElseIf word = "ulong" OrElse word = "uint64" Then
                    e.ToolTipText = "Represents a 64-bit unsigned integer."
                    Return
                ElseIf word = "int16" Then
                    e.ToolTipText = "Represents a 16-bit signed integer."
                    Return
                ElseIf word = "uint16" Then
                    ' A word matching none of these names, such as "Dim", ends the handler with
                    ' the title and icon set but no text.
                    e.ToolTipText = "Represents a 16-bit unsigned integer."
                    Return
                End If

            End If

        End If
    End Sub

End Class
