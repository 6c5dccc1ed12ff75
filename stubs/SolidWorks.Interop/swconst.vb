' Stand-in for the CAD host's API constants (SolidWorks.Interop.swconst): only the values the
' project's code names.
Namespace swconst

    Public Enum swDocumentTypes_e
        swDocNONE = 0
    End Enum

    Public Enum swUserPreferenceStringValue_e
        swDefaultTemplatePart
    End Enum

End Namespace
