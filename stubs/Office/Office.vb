' Stand-in for Microsoft.Office.Core (office.dll): the language settings Excel reports. The UI
' language of the stand-in is the user's UI culture, as Office's follows the system's by default.
Imports System.Globalization

Namespace Microsoft.Office.Core

    Public Enum MsoAppLanguageID
        msoLanguageIDUI = 2
    End Enum

    Public Class LanguageSettings

        Public ReadOnly Property LanguageID(id As MsoAppLanguageID) As Integer
            Get
                Return CultureInfo.CurrentUICulture.LCID
            End Get
        End Property

    End Class

End Namespace
