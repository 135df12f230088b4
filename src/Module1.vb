''' <summary>
''' Public fields here are shared by every form. Infor reads curvers for its version label.
''' </summary>
Module Module1
    ''' <summary>
    ''' Upper bound 33 gives 34 entries per array, indices 0 to 33.
    ''' </summary>
    Public match(33) As String
    Public chkatch(33) As Byte
    Public tatch(33) As String
    Public cmdfilter As String
    Public curvers As String
    Public deg As Single
    Public pthlg As String
    Public dat As String
    Public sp As String
    Public json As String
    Public pthjson As String
    Public pthlog As String
    Public pthcom As String
    Public airlines As String

    Public ed As Boolean
    Public titl As String


    Public RequestID As Long
    Public ox As Single
    Public oy As String
    Public RequestID2 As Long
    Public cnt As Integer 'picture count

    Public traf As String

    Public gdec As Boolean 'indicates if degrees to be displayed in decimal
    Public afr As String 'indicates airline code if set
    Public ato As String
    Public typ As String 'indicates type if set
    ''' <summary>
    ''' Single holds a fractional value, unlike the Integer counters here.
    ''' </summary>
    Public frang As Single
    Public kedit As Boolean 'used to detect if airport edit box text has been changed
    Public nomatch As String 'holds list of models present in C:\Community folder but which were not found in livetraffic.json. These are non-match models
    Public yesmatch As String 'holds list of models present both in C:\Community folder and in livetraffic.json. These are matches.
    Public engines As String
    Public sels As Integer
    Public nwhtml As Boolean
    Public adm As Boolean
    Public allairp As String 'used to export airport data
    Public models As String 'used to export models list
    Public datt() As Integer 'used in sorting models
    Public stypes As String
    Public titles As String
    Public comfolders As String
    Public srt As Boolean
    ''' <summary>
    ''' Holds a search counter or index between calls, since module fields keep their value for the
    ''' program's lifetime.
    ''' </summary>
    Public ksrch As Integer
    Public iavfolders As String

End Module
