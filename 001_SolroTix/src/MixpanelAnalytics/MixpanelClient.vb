' Sends analytics events and user-profile updates to the Mixpanel HTTP API. Each method builds a
' dictionary payload and serializes it to JSON with Newtonsoft. It then Base64-encodes the UTF-8
' bytes and posts them as the single form field "data". One HttpClient, created in the
' constructor, is shared by both methods for the life of the object. Any failure during the post,
' including a non-success status, is rethrown as MixpanelException with the original error as its
' inner exception.
Imports System.Net.Http
Imports System.Text
Imports Newtonsoft.Json

Namespace MixpanelAnalytics
    Public Class MixpanelClient
        ''' <summary>
        ''' Copied into every payload, under "token" for events and "$token" for profiles.
        ''' </summary>
        Private ReadOnly _token As String
        Private ReadOnly _httpClient As HttpClient
        Private Const MIXPANEL_API_URL As String = "https://api.mixpanel.com/track"

        Public Sub New(ByVal token As String)
            _token = token
            _httpClient = New HttpClient()
        End Sub

        ''' <summary>
        ''' Caller properties are added after token, distinct_id and time. Dictionary.Add therefore
        ''' throws ArgumentException if the caller passes any of those keys. That happens before the
        ''' Try, so it is not wrapped in MixpanelException.
        ''' </summary>
        Public Async Function TrackEventAsync(ByVal eventName As String, ByVal distinctId As String, Optional ByVal properties As Dictionary(Of String, Object) = Nothing) As Task
            ' "time" is whole Unix seconds at the moment of the call, taken from the UTC clock.
            Dim eventData = New Dictionary(Of String, Object) From {
                {"event", eventName},
                {"properties", New Dictionary(Of String, Object) From {
                    {"token", _token},
                    {"distinct_id", distinctId},
                    {"time", DateTimeOffset.UtcNow.ToUnixTimeSeconds()}
                }}
            }

            If properties IsNot Nothing Then
                For Each prop In properties
                    DirectCast(eventData("properties"), Dictionary(Of String, Object)).Add(prop.Key, prop.Value)
                Next
            End If

            Dim jsonData As String = JsonConvert.SerializeObject(eventData)
            ' The JSON is sent Base64-encoded inside a form field rather than as a raw JSON body.
            Dim base64Json As String = Convert.ToBase64String(Encoding.UTF8.GetBytes(jsonData))

            Dim content As New FormUrlEncodedContent({
                New KeyValuePair(Of String, String)("data", base64Json)
            })

            Try
                Dim response As HttpResponseMessage = Await _httpClient.PostAsync(MIXPANEL_API_URL, content)
                ' Throws for a non-2xx status, so an HTTP error surfaces through the same Catch as
                ' a network failure.
                response.EnsureSuccessStatusCode()
            Catch ex As Exception
                Throw New MixpanelException("Failed to track event", ex)
            End Try
        End Function

        ''' <summary>
        ''' The properties dictionary is nested unchanged under "$set" and posted to the engage
        ''' endpoint rather than the track endpoint.
        ''' </summary>
        Public Async Function SetUserProfileAsync(ByVal distinctId As String, ByVal properties As Dictionary(Of String, Object)) As Task
            Dim profileData = New Dictionary(Of String, Object) From {
                {"$token", _token},
                {"$distinct_id", distinctId},
                {"$set", properties}
            }

            Dim jsonData As String = JsonConvert.SerializeObject(profileData)
            Dim base64Json As String = Convert.ToBase64String(Encoding.UTF8.GetBytes(jsonData))

            Dim content As New FormUrlEncodedContent({
                New KeyValuePair(Of String, String)("data", base64Json)
            })

            Try
                Dim response As HttpResponseMessage = Await _httpClient.PostAsync("https://api.mixpanel.com/engage", content)
                response.EnsureSuccessStatusCode()
            Catch ex As Exception
                Throw New MixpanelException("Failed to set user profile", ex)
            End Try
        End Function
    End Class

    ''' <summary>
    ''' Wraps every failure from the posts so callers can catch one type and still read the cause
    ''' through InnerException.
    ''' </summary>
    Public Class MixpanelException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub
    End Class
End Namespace
