' Builds a machine fingerprint by reading several WMI query results, the network adapters'
' physical addresses and, optionally, the current Windows user name, then hashing them with a salt
' into an uppercase hex string. ActualHardwareID is the cached entry point: it calls
' GetActualHardwareID, which goes through ComputeHardwareID to str1NoAPI, which gathers every
' value in a fixed order and passes the joined text to Hashes.StringHashBytes. The two mode flags
' and the salt feed into that computation, and their setters mark the cache stale so the next read
' recomputes.
Imports System.Management

Public Class HardwareID
    ''' <summary>
    ''' Read once from the resource cache when the class is first used and shared by every instance;
    ''' each new instance starts with it as its salt.
    ''' </summary>
    Private Shared defaultSalt As String = ResourceStringCache.GetString(2102027044)

    ''' <summary>
    ''' Holds the last computed ID; an empty value means nothing has been computed yet, and
    ''' ActualHardwareID treats it as needing a recompute.
    ''' </summary>
    Private cachedHardwareID As String = String.Empty
    Private salt As String = defaultSalt

    ''' <summary>
    ''' Every setter below sets this, even when the new value equals the old one. Only
    ''' ActualHardwareID clears it, after recomputing, so any change to a mode or the salt
    ''' invalidates the cache.
    ''' </summary>
    Private settingsChanged As Boolean = False

    Private moreDistinctMode As Boolean = False
    Private terminalServicesMode As Boolean = False

    Public Shared ReadOnly Property DefaultHardwareIDSalt
        Get
            Return defaultSalt
        End Get
    End Property

    Public Property EnableMoreDistinctMode As Boolean
        Get
            Return moreDistinctMode
        End Get
        Set(ByVal value As Boolean)
            moreDistinctMode = value

            settingsChanged = True
        End Set
    End Property

    Public Property EnableTerminalServicesMode As Boolean
        Get
            Return terminalServicesMode
        End Get
        Set(ByVal value As Boolean)
            terminalServicesMode = value

            settingsChanged = True
        End Set
    End Property

    Public Property HardwareIDSalt As String
        Get
            Return salt
        End Get
        Set(ByVal value As String)
            salt = value

            settingsChanged = True
        End Set
    End Property

    ''' <summary>
    ''' This is the best property to call (instead of GetActualHardwareID if this object is used for a project) as
    ''' it uses an internal cache, and therefore you don't have to worry about calling the function
    ''' too many times.
    ''' </summary>
    Public ReadOnly Property ActualHardwareID(Optional ByVal ForceRecalculate As Boolean = False) As String
        Get
            ' The cache is recomputed when it is still empty, when the caller forces it, or when a
            ' mode or the salt has been set since the last computation; otherwise no WMI query
            ' runs.
            If cachedHardwareID = String.Empty Or ForceRecalculate = True Or settingsChanged = True Then
                cachedHardwareID = GetActualHardwareID(HardwareIDSalt)

                settingsChanged = False
            End If

            Return cachedHardwareID
        End Get
    End Property

    ''' <summary>
    ''' Bypasses the cache: it uses the given salt instead of HardwareIDSalt, neither stores the
    ''' result nor clears settingsChanged, and repeats every query on each call.
    ''' </summary>
    Public Function GetActualHardwareID(ByVal hwidsalt As String) As String
        Return ComputeHardwareID(hwidsalt)
    End Function

    Private Function ComputeHardwareID(ByVal saltValue As String) As String
        ' Any exception escaping str1NoAPI makes the result the salt itself rather than a hash,
        ' and the caller gets no error. Examples include a failure in GetAllNetworkInterfaces, or
        ' BitConverter.ToString receiving Nothing when the hash type is not recognised.
        Try
            Return str1NoAPI(saltValue)
        Catch
            Return saltValue
        End Try
    End Function

    ''' <summary>
    ''' Joins the gathered values, one per slot with a separator, so an empty value (as everywhere
    ''' WMI is absent) still keeps its place, and each mode adds slots of its own. The joined text is
    ''' hashed with the salt appended.
    ''' </summary>
    Private Function str1NoAPI(ByVal saltValue As String) As String
        ' The slot order is part of the ID, so reordering, inserting or removing a value changes
        ' every computed ID.
        Dim values As New List(Of String)

        values.Add(GetQuery1Value1())
        values.Add(GetQuery2Value())
        values.Add(GetQuery3Value1())
        values.Add(GetQuery4Value1())
        values.Add(GetMacAddresses())

        ' Mode slots follow the five base slots: both modes off gives five slots, this mode adds
        ' five more, and terminal services mode adds one, for at most eleven.
        If moreDistinctMode Then
            values.Add(GetQuery1Value2())
            values.Add(GetQuery3Value2())
            values.Add(CStr(GetQuery3Value3()))
            values.Add(GetQuery4Value2())
            values.Add(GetRelatedDeviceValue())
        End If

        If terminalServicesMode Then
            values.Add(GetCurrentUserName())
        End If

        ' For example, base values "A", "", "C", "D", "E" join to "A||C|D|E|", and StringHashBytes
        ' appends the salt "s" to give "A||C|D|E|s" before UTF-8 encoding. The type key is the
        ' same one Hashes compares against for its SHA256 branch.
        Dim bytes() As Byte = Hashes.StringHashBytes(ResourceStringCache.GetString(2102027011), String.Join("|", values) & "|", saltValue)

        ' BitConverter.ToString gives uppercase byte pairs with dashes, so {&H1A, &H2B} becomes
        ' "1A-2B" and then "1A2B", two characters per byte.
        Return BitConverter.ToString(bytes).Replace("-", String.Empty)
    End Function

    ''' <summary>
    ''' Runs the query in the given scope and appends one property of each result, with no
    ''' separator. Any failure, such as WMI being unavailable or a null property whose ToString
    ''' throws, is swallowed, so the result is whatever had accumulated, possibly empty.
    ''' </summary>
    Private Function GetQuery1Value1() As String
        Dim result As String = String.Empty

        Try
            Dim searcher As New ManagementObjectSearcher(ResourceStringCache.GetString(2102026992), ResourceStringCache.GetString(2102026977))
            Dim obj As ManagementObject

            For Each obj In searcher.Get
                result &= obj(ResourceStringCache.GetString(2102026957)).ToString
            Next
        Catch
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same pattern and query as GetQuery1Value1, but reads a different property; used only in the
    ''' more distinct mode.
    ''' </summary>
    Private Function GetQuery1Value2() As String
        Dim result As String = String.Empty

        Try
            Dim searcher As New ManagementObjectSearcher(ResourceStringCache.GetString(2102026992), ResourceStringCache.GetString(2102026977))
            Dim obj As ManagementObject

            For Each obj In searcher.Get
                result &= obj(ResourceStringCache.GetString(2102026943)).ToString
            Next
        Catch
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same pattern with a different query, reading the same property as GetQuery1Value2.
    ''' </summary>
    Private Function GetQuery2Value() As String
        Dim result As String = String.Empty

        Try
            Dim searcher As New ManagementObjectSearcher(ResourceStringCache.GetString(2102026992), ResourceStringCache.GetString(2102026922))
            Dim obj As ManagementObject

            For Each obj In searcher.Get
                result &= obj(ResourceStringCache.GetString(2102026943)).ToString
            Next
        Catch
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same pattern with a third query; the two functions below reuse this query with other
    ''' properties.
    ''' </summary>
    Private Function GetQuery3Value1() As String
        Dim result As String = String.Empty

        Try
            Dim searcher As New ManagementObjectSearcher(ResourceStringCache.GetString(2102026992), ResourceStringCache.GetString(2102026889))
            Dim obj As ManagementObject

            For Each obj In searcher.Get
                result &= obj(ResourceStringCache.GetString(2102026943)).ToString
            Next
        Catch
        End Try

        Return result
    End Function

    Private Function GetQuery3Value2() As String
        Dim result As String = String.Empty

        Try
            Dim searcher As New ManagementObjectSearcher(ResourceStringCache.GetString(2102026992), ResourceStringCache.GetString(2102026889))
            Dim obj As ManagementObject

            For Each obj In searcher.Get
                result &= obj(ResourceStringCache.GetString(2102026837)).ToString
            Next
        Catch
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Declared as Object but always returns the accumulated String, which str1NoAPI converts back
    ''' with CStr.
    ''' </summary>
    Private Function GetQuery3Value3() As Object
        Dim result As String = String.Empty

        Try
            Dim searcher As New ManagementObjectSearcher(ResourceStringCache.GetString(2102026992), ResourceStringCache.GetString(2102026889))
            Dim obj As ManagementObject

            For Each obj In searcher.Get
                result &= obj(ResourceStringCache.GetString(2102026816)).ToString
            Next
        Catch
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Same pattern with a fourth query; GetQuery4Value2 reuses it with another property.
    ''' </summary>
    Private Function GetQuery4Value1() As String
        Dim result As String = String.Empty

        Try
            Dim searcher As New ManagementObjectSearcher(ResourceStringCache.GetString(2102026992), ResourceStringCache.GetString(2102026806))
            Dim obj As ManagementObject

            For Each obj In searcher.Get
                result &= obj(ResourceStringCache.GetString(2102026943)).ToString
            Next
        Catch
        End Try

        Return result
    End Function

    Private Function GetQuery4Value2() As String
        Dim result As String = String.Empty

        Try
            Dim searcher As New ManagementObjectSearcher(ResourceStringCache.GetString(2102026992), ResourceStringCache.GetString(2102026806))
            Dim obj As ManagementObject

            For Each obj In searcher.Get
                result &= obj(ResourceStringCache.GetString(2102026837)).ToString
            Next
        Catch
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Works in two stages: a first query yields a text from which one digit is cut, and that digit
    ''' is appended to a second query whose results' related objects supply the value. Any failure
    ''' in either stage returns an empty string.
    ''' </summary>
    Private Function GetRelatedDeviceValue() As String
        Dim result As String = String.Empty

        Try
            Dim searcher As New ManagementObjectSearcher(ResourceStringCache.GetString(2102026783))
            Dim obj As ManagementObject
            Dim text As String = String.Empty
            For Each obj In searcher.Get
                ' Only the last result's property survives the loop; earlier ones are overwritten.
                text = obj(ResourceStringCache.GetString(2102029793)).ToString
            Next

            Dim startIndex As Integer
            ' The start is the marker's position plus 8, so a marker found at index 10 gives 18.
            ' If the marker is absent, IndexOf returns -1 and the start is 7, and a text too short
            ' for that index makes Substring throw, which is caught.
            startIndex = text.IndexOf(ResourceStringCache.GetString(2102029780)) + 8

            Dim number As Integer
            ' Exactly one character is taken; a non-digit makes Convert.ToInt16 throw a
            ' FormatException, caught below, so only a single digit 0 to 9 reaches the second
            ' query.
            number = Convert.ToInt16(text.Substring(startIndex, 1))

            searcher = New ManagementObjectSearcher(ResourceStringCache.GetString(2102029787) & number)
            For Each obj In searcher.Get
                ' For every result, its related objects of the named class are enumerated, and
                ' only the last one's property is kept.
                For Each related As ManagementObject In obj.GetRelated(ResourceStringCache.GetString(2102029716))
                    result = related(ResourceStringCache.GetString(2102026837)).ToString
                Next
            Next
        Catch
        End Try

        Return result
    End Function

    Private Function GetMacAddresses() As String
        Dim result As String = String.Empty

        Dim interfaces() As System.Net.NetworkInformation.NetworkInterface
        ' This call sits outside the Try, so a failure here propagates up to ComputeHardwareID,
        ' which then returns the salt.
        interfaces = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces

        Try
            For Each adapter As System.Net.NetworkInformation.NetworkInterface In interfaces
                Try
                    ' PhysicalAddress.ToString gives hex digits without separators. Addresses are
                    ' concatenated in enumeration order with no separator, so adding, removing or
                    ' reordering adapters changes the ID, and an adapter whose read fails is
                    ' skipped.
                    result &= adapter.GetPhysicalAddress.ToString
                Catch
                End Try
            Next
        Catch
        End Try

        Return result
    End Function

    Private Function GetCurrentUserName() As String
        ' The name has the form domain or machine, backslash, user, so in terminal services mode
        ' each user on the same machine gets a different ID.
        Return System.Security.Principal.WindowsIdentity.GetCurrent.Name
    End Function

    Public Overrides Function ToString() As String
        ' The first call, or a call after any setting change, runs the full computation, including
        ' all WMI queries.
        Return Me.ActualHardwareID
    End Function
End Class
