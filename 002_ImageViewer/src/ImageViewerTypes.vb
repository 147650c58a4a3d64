#Region "Using directives"

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Resources

#End Region


Friend Enum DialogType
    Open
    Save
End Enum

Public Enum ExpComboStyle
    CurrentFolder
    AllFolders
End Enum

#Region "ExpList"

''' <summary>
''' Determines the state of an ExpListItem
''' </summary>
Public Enum ExpListItemState
    Normal = 0
    Cut = 1
End Enum 'ExpListItemState

''' <summary>
''' Determines the visual style of an expList
''' </summary>
Public Enum ExpListView
    LargeIcon = View.LargeIcon
    Details = View.Details
    SmallIcon = View.SmallIcon
    List = View.List
    Tile = View.Tile
    ''' <summary>
    ''' Members above reuse the View values so they cast straight to View; Thumbnail is one past
    ''' Tile so that it matches no View member and needs its own handling.
    ''' </summary>
    Thumbnail = Tile + 1
End Enum 'ExpListView

Public Enum ExpListColumnType
    None
    Name
    Size
    Type
    Modified
    Created
    Path
    CustomText
    CustomDate
    CustomNumeric
End Enum 'ExpListColumnType

#End Region
