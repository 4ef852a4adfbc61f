' Stand-in for W10MPCL's translations: texts by number from Languages\<language>.txt in the
' application's base directory, one "id=text" a line. No language file ships.
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace W10MPCL
    Public Class MultiLanguage
        Public Enum LanguageType
            English
        End Enum

        ''' <summary>The English name of the UI culture's language.</summary>
        Public Shared ReadOnly Property CurrentLanguage As String
            Get
                Dim culture As CultureInfo = CultureInfo.CurrentUICulture
                If Not culture.IsNeutralCulture AndAlso culture.Parent.Name <> "" Then culture = culture.Parent
                Return culture.EnglishName
            End Get
        End Property

        Private Shared Function LangText(id As Integer) As String
            Dim file As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Languages", CurrentLanguage & ".txt")
            If Not IO.File.Exists(file) Then Return Nothing
            For Each line As String In IO.File.ReadAllLines(file)
                Dim parts As String() = line.Split({"="c}, 2)
                If parts.Length = 2 AndAlso parts(0).Trim() = id.ToString() Then Return parts(1)
            Next
            Return Nothing
        End Function

        Public Shared Sub StringUpdateLangText(ByRef text As String, id As Integer)
            text = If(LangText(id), text)
        End Sub

        ''' <summary>Sets the Text of a control, menu item or column.</summary>
        Public Shared Sub ComponentUpdateLangText(component As Object, id As Integer)
            Dim text As String = LangText(id)
            If text IsNot Nothing Then component.Text = text
        End Sub

        ''' <summary>The text for id, or else the running program's title.</summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function AssemblyTitleUpdateLangText(id As Integer) As String
            Return If(LangText(id), SoftwareInfo.TitleOf(If(Assembly.GetEntryAssembly(), Assembly.GetCallingAssembly())))
        End Function
    End Class
End Namespace
