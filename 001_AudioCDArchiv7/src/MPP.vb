Imports System.Xml.Serialization

''' <summary>
''' The description of an MP3 player that the devices area keeps in ACAMP3P.xml in the root of the
''' player (read-only, hidden, system). It is read and written with the XmlSerializer, so the
''' element names are the field names below and must stay as they are for files already on
''' players. PlayerID is a lower-case GUID; LastSync is the time of the last sync.
''' </summary>
<XmlRoot("MPP")>
Public Structure MPP
    Public Name As String
    Public PlayerID As String
    Public PlayerTyp As Integer
    Public MusicFolder As String
    Public NoFolder As Boolean
    Public NoFileDelete As Boolean
    Public LastSync As Date
    Public Tracks() As MPPTrack

    ''' <summary>
    ''' One title on the player. Filepath is relative to the player's root (no drive); ACAFileID is
    ''' the archive's FileID of the title and ID the player's own ID ("pi-" and a GUID).
    ''' DurationMS is in milliseconds, FileSizeBytes in bytes.
    ''' </summary>
    Public Structure MPPTrack
        Public Filepath As String
        Public ACAFileID As String
        Public ID As String
        Public Title As String
        Public Artist As String
        Public Album As String
        Public Genre As String
        Public DurationMS As Double
        Public FileSizeBytes As Double
        Public kbps As Integer
        Public Track As Integer
        Public LastModified As Date
    End Structure
End Structure
