''' <summary>
''' Base interface for commands
''' </summary> 
Public Interface iCommands

    ''' <summary>
    ''' Add-In should try do dispose all unwanted windows
    ''' </summary>
    ''' <remarks></remarks>
    Event OnPageExit(ByVal Sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' This method is fired after add-In has CREATED a new feature
    ''' </summary>
    ''' <param name="fea"></param>
    ''' <remarks>Please display a editor here using the feature InitializeControl(Feature).</remarks>
    Sub AfterNewFeatureCreated(ByVal fea As Esprit.FreeFormFeature)

    ''' <summary>
    ''' This method is fired when a existing feature is supposed to be edited.
    ''' </summary>
    ''' <param name="fea"></param>
    ''' <remarks>Please run here the edit method using the feature edit(Feature).</remarks>
    Sub AfterFeatureEdited(ByVal fea As Esprit.FreeFormFeature)

    ''' <summary>
    ''' This method is fired when can application changes for example because of a file->new so many events can be fired.
    ''' </summary>
    ''' <remarks>Here you just have to React on the event and check If CreateFeature hasn't been called.</remarks>
    Sub AfterFeatureCreationCancelled()

    ''' <summary>
    ''' This sub will be fired once a user activates amode which wants to edit a feature.
    ''' </summary>
    ''' <param name="App"></param>
    ''' <remarks></remarks>
    Sub EditFeature(ByRef App As Object)

    ''' <summary>
    ''' This sub will be fired once a user activates a mode which wants to create a feature.
    ''' </summary>
    ''' <param name="App"></param>
    ''' <remarks></remarks>
    Sub CreateFeature(ByRef App As Object)

    ''' <summary>
    ''' This sub will be fired once a user activates a mode This should create a feature which the technology stuff can be based on.
    ''' </summary>
    ''' <param name="App"></param>
    ''' <remarks></remarks>
    Sub CreateFeatureBeforeTech(ByRef App As Object)

    ''' <summary>
    ''' A command could run in the background and maybe  connected to different events. If the add-In should be removed that events need to be disposed
    ''' This method will otherwise even stop possible Forms which have dialogs which can not be closed any more.
    ''' Note that this disposal should not be started because of a refresh this should be controlled by the code!
    ''' </summary>
    ''' <remarks></remarks>
    Sub Dispose()

    ''' <summary>
    ''' Check if the add-In currently creates a new feature, edits one or if neither edit or create are active. On app level because might be used in command manager or derived class
    ''' </summary>
    ''' <param name="App"></param>
    ''' <returns>True if edit or create feature at the moment</returns>
    ''' <remarks></remarks>
    Function InAddEdit(ByRef App As Object) As Boolean

End Interface
