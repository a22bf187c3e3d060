' The part's hidden-string tables. Their texts are not in the project: each accessor returns the
' number it is given, as text; only a number whose value the part's own plain code pins answers
' that value (the pin named beside it).
Namespace StringTable
''' <summary>
''' Every accessor here makes its text from the id itself rather than from a table. By default it
''' returns CStr(id), so GetString(431) gives "431". Only the cases listed in a Select return fixed
''' text.
''' </summary>
Public Module StringTable

    ''' <summary>
    ''' Ids 2082 and 2092 both give "[SPEC]". Every other id falls through to the CStr line, zero
    ''' and negatives included: 0 gives "0" and -5 gives "-5".
    ''' </summary>
    Public Function GetString(ByVal id As Integer) As String
        Select Case id
            Case 2082, 2092 : Return "[SPEC]" ' the header WriteSpecFile writes (App/Configuration/ConfigFileReader.4.vb:35)
        End Select
        Return CStr(id)
    End Function

    ''' <summary>
    ''' This one and the accessors below without a Select have no special cases. Each returns the id
    ''' as decimal text, so two different ids always give two different texts.
    ''' </summary>
    Public Function GetLabel(ByVal id As Integer) As String
        Return CStr(id)
    End Function

    Public Function GetResourceText(ByVal id As Integer) As String
        Return CStr(id)
    End Function

    Public Function GetStringRes(ByVal id As Integer) As String
        Return CStr(id)
    End Function

    ''' <summary>
    ''' Ids 50754 and 50784 both give a single backslash. Any other id gives its digits, so a caller
    ''' that expects a separator gets one only for those two ids.
    ''' </summary>
    Public Function VertaalTekst(ByVal id As Integer) As String
        Select Case id
            Case 50754, 50784 : Return "\" ' the path separator ProperPath ends with (ZalroRel/General.vb:19)
        End Select
        Return CStr(id)
    End Function

    Public Function Lookup(ByVal id As Integer) As String
        Return CStr(id)
    End Function

    Public Function GetText(ByVal id As Integer) As String
        Return CStr(id)
    End Function

    Public Function wrapWord(ByVal id As Integer) As String
        Return CStr(id)
    End Function

    Public Function rmLangCat(ByVal id As Integer) As String
        Return CStr(id)
    End Function

End Module
End Namespace

Namespace StringResources
''' <summary>
''' This module has the same name as the one above but is reached through the StringResources
''' namespace. Its GetString has no cases, so 2082 gives "2082" here, not "[SPEC]".
''' </summary>
Public Module StringTable
    Public Function GetString(ByVal id As Integer) As String
        Return CStr(id)
    End Function
End Module
End Namespace

Namespace TextResources
''' <summary>
''' This works like the StringResources version: GetString(2092) gives "2092" here, because only the
''' StringTable namespace maps that id to "[SPEC]".
''' </summary>
Public Module StringTable
    Public Function GetString(ByVal id As Integer) As String
        Return CStr(id)
    End Function
End Module
End Namespace

Namespace AsbestosReport
''' <summary>
''' Each constant's text is the digits of its own name, for example Literal495268 is "495268".
''' Because these are Const, callers get the values built in when they are compiled, and Friend
''' keeps the module inside this assembly.
''' </summary>
Friend Module Constants
    Public Const Literal495268 As String = "495268"
    Public Const Literal495274 As String = "495274"
    Public Const Literal495280 As String = "495280"
    Public Const Literal495286 As String = "495286"
    Public Const Literal495292 As String = "495292"
    Public Const Literal495298 As String = "495298"
    Public Const Literal495304 As String = "495304"
    Public Const Literal495310 As String = "495310"
    Public Const Literal495316 As String = "495316"
    Public Const Literal495322 As String = "495322"
    Public Const Literal495328 As String = "495328"
    Public Const Literal495334 As String = "495334"
    Public Const Literal495340 As String = "495340"
    Public Const Literal495346 As String = "495346"
    Public Const Literal495352 As String = "495352"
    Public Const Literal495358 As String = "495358"
    Public Const Literal495364 As String = "495364"
    Public Const Literal495370 As String = "495370"
    Public Const Literal495376 As String = "495376"
    Public Const Literal495382 As String = "495382"
    Public Const Literal495388 As String = "495388"
    Public Const Literal495394 As String = "495394"
    Public Const Literal495400 As String = "495400"
    Public Const Literal495406 As String = "495406"
    Public Const Literal495412 As String = "495412"
    Public Const Literal495424 As String = "495424"
    Public Const Literal495430 As String = "495430"
    Public Const Literal495442 As String = "495442"
    Public Const Literal495448 As String = "495448"
    Public Const Literal495460 As String = "495460"
    Public Const Literal495466 As String = "495466"
    Public Const Literal495478 As String = "495478"
    Public Const Literal495484 As String = "495484"
    Public Const Literal495500 As String = "495500"
    Public Const Literal495506 As String = "495506"
    Public Const Literal495520 As String = "495520"
    Public Const Literal495526 As String = "495526"
    Public Const Literal495538 As String = "495538"
    Public Const Literal495544 As String = "495544"
    Public Const Literal495552 As String = "495552"
    Public Const Literal495566 As String = "495566"
    Public Const Literal495572 As String = "495572"
    Public Const Literal495578 As String = "495578"
    Public Const Literal495584 As String = "495584"
    Public Const Literal495590 As String = "495590"
    Public Const Literal495596 As String = "495596"
End Module
End Namespace
