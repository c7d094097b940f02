Option Compare Text

Imports System.Threading
Imports System.Threading.Tasks
Imports ElectronicLocks.Common
Imports ElectronicLocks.Common.Srv
Imports BelroVan.Business.Front_Office.ElectronicLocks
Imports BelroVan.Container
Imports BelroVan.Shared.Services.Common.GeneralStorage.Contracts.ElectronicLocks

Namespace Areas.FrontOffice.ElectronicLocks
Public Class KeyCreationSessionForm
    Private ReadOnly _args As KeyCreationSessionArgs

    Private Property SevenStatusLabels As List(Of Label)
    Private Property SevenStatusNumberLabels As List(Of Label)
    Private Property TargetStatusItems As List(Of Label)

    Private Property Config As ElectronicLocksConfiguration

    Private Property KeepTrying As Boolean
    
    Private Property EncodingCancellationSource As CancellationTokenSource

    Private Enum StatusType
        Target
        Reinsert
        TakeCard
        Pending
        Retry
        Complete
    End Enum
    
    Public Sub New(args As KeyCreationSessionArgs)
        _args = args
        InitializeComponent()

        ' These lists are built after InitializeComponent because the labels do not exist before
        ' it runs. Index 0 is card 1.
        SevenStatusLabels = New List(Of Label) From {status1Label, status2Label, status3Label, status4Label, status5Label, status6Label, status7Label}
        SevenStatusNumberLabels = New List(Of Label) From {number1Label, number2Label, number3Label, number4Label, number5Label, number6Label, number7Label}

        ' The mapping must exist before Load calls SetStatus.
        InitStatusTypeMapping()
    End Sub

    '''<summary>This maps the Status Type enumeration to something simple in the label. The text and color are the important factor
    '''in figuring out what is happening</summary>
    Private _statusMapping As Dictionary(Of StatusType, Tuple(Of String, Color))
    
    ''' <summary>
    ''' Every StatusType needs an entry here, because SetStatus looks up the dictionary and a
    ''' missing key would throw on the UI thread.
    ''' </summary>
    Private Sub InitStatusTypeMapping()
        _statusMapping = New Dictionary(Of StatusType, Tuple(Of String, Color))
        _statusMapping.Add(StatusType.Target, Tuple.Create("Encode card now", Color.Black))
        _statusMapping.Add(StatusType.Reinsert, Tuple.Create("Remove and reinsert card", Color.Red))
        _statusMapping.Add(StatusType.TakeCard, Tuple.Create("Take card", Color.Blue))
        ' Pending shows blank text, so rows beyond NumberOfKeys stay empty.
        _statusMapping.Add(StatusType.Pending, Tuple.Create(String.Empty, Color.Black))
        _statusMapping.Add(StatusType.Retry, Tuple.Create("Try again", Color.Red))
        _statusMapping.Add(StatusType.Complete, Tuple.Create("Completed", Color.Green))
    End Sub

    Private Sub KeyCreationSessionForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        titleGroupBox.Text = $"Create Key - Room Number {_args.RoomNumber}"

        'First, setup the screen to hit all seven reader spots
        SevenStatusLabels.ForEach(Sub(x) SetStatus(StatusType.Pending, x))

        'Then show only the number of key cards we are planning to write. Hide the others
        SevenStatusNumberLabels.Skip(_args.NumberOfKeys).ToList().ForEach(Sub(x) x.Text = String.Empty)
        
        'Get the configuration because we need to figure out what Encoder is used
        FormsHelper.WithDependency(Of ElectronicLockActions)(Sub(actions)
                                                                 ' Config must be set before StartEncoding, because
                                                                 ' TakeCard reads it.
                                                                 Config = actions.GetElectronicLocksConfiguration()
                                                             End Sub)

        KeepTrying = True
        StartEncoding()
    End Sub

    ''' <summary>Recursively tries to encode a card</summary>
    Private Sub StartEncoding()
        ' A fresh source is created for each session, and every task and continuation below shares
        ' its token.
        EncodingCancellationSource = New CancellationTokenSource()
        ' NumberOfKeys must be at least 1, because First throws on an empty list. Take stops at
        ' the seven rows that exist, so asking for 3 keys uses status1 to status3.
        TargetStatusItems = SevenStatusLabels.Take(_args.NumberOfKeys).ToList()
        Dim currentStatusItem = TargetStatusItems.First()
        
        ' The continuation runs however the encoding chain ends. The dialog closes with OK only if
        ' the chain did not fault and Cancel was not pressed; a faulted chain closes it with Cancel.
        ' If Cancel was pressed, the cancel handler has already closed it with Cancel.
        Task.Factory.StartNew(Function() TryEncodingRecurse(currentStatusItem), EncodingCancellationSource.Token).Unwrap().ContinueWith(
            Sub(x)
                If Not EncodingCancellationSource.Token.IsCancellationRequested() Then
                    BeginInvoke(Sub()
                                    DialogResult = If(x.IsFaulted, DialogResult.Cancel, DialogResult.OK)
                                    Me.Close()
                                End Sub)
                End If
            End Sub)
    End Sub

    ''' <summary>Starts the encoding process for the next status item</summary>
    ''' <param name="statusItem">Current status item to set as target for encoding</param>
    Private Function TryEncodingRecurse(statusItem As Label) As Task
        ' Each row goes from Target through any Retry or Reinsert, then Take card, then Completed,
        ' before the next row starts.
        SetStatus(StatusType.Target, statusItem)
        Return Encode(statusItem).
            ContinueWith(Function(x) TakeCard(statusItem).
                               ContinueWith(Function(y)
                                                SetStatus(StatusType.Complete, statusItem)
                                                Dim nextStatusItem = GetNextStatusItem(statusItem)
                               
                                                If nextStatusItem IsNot Nothing Then
                                                    Return TryEncodingRecurse(nextStatusItem)
                                                Else
                                                    ' WhenAll with no tasks returns an already completed
                                                    ' task, which ends the chain.
                                                    Return Task.WhenAll() 'No tasks in here
                                                End If
                                            End Function, EncodingCancellationSource.Token, TaskContinuationOptions.AttachedToParent, TaskScheduler.Current),
                                                      EncodingCancellationSource.Token, TaskContinuationOptions.AttachedToParent, TaskScheduler.Current)

    End Function
    
    ''' <summary>Retrieves the next label to move through in order to encode more.</summary>
    Private Function GetNextStatusItem(statusItem As Label) As Label
        Dim currentIndex = TargetStatusItems.IndexOf(statusItem)
        Dim newIndex = currentIndex + 1
        ' With 3 targets and the current row at index 2, newIndex is 3, and 4 <= 3 is false, so
        ' the session ends. IndexOf matches the very Label instances in TargetStatusItems.
        If newIndex + 1 <= TargetStatusItems.Count Then 'Asked for one more than the max. There's no items to go to
            Return TargetStatusItems(newIndex)
        End If

        Return Nothing 'Done with all encoding
    End Function

    Private Function TakeCard(statusLabel As Label) As Task
        ' Only MIWA encoders make the session wait for the card to be taken. For any other
        ' encoder, this returns a completed task and the row goes straight to Completed.
        If Config.MIWA.IsUsed() Then
            SetStatus(StatusType.TakeCard, statusLabel)
            Return Task.Factory.StartNew(Function() 
                                             Dim response As ResponseMessage = Nothing
                                             FormsHelper.WithDependency(Of ElectronicLockActions)(Sub(actions) response = actions.BlockUntilTerminalReady(_args.SelectedEncoder))
                                             Return response
                                         End Function, EncodingCancellationSource.Token).
                ContinueWith(Function(x)
                                 ' Waiting is repeated with no limit until the terminal reports
                                 ' ready or the session is cancelled.
                                 If x.Result.Success = False Then
                                     Return TakeCard(statusLabel)
                                 Else
                                     Return Task.WhenAll()
                                 End If
                             End Function, EncodingCancellationSource.Token, TaskContinuationOptions.AttachedToParent, TaskScheduler.Current)
        End If

        Return Task.WhenAll()
    End Function

    Private Function Encode(statusItem As Label) As Task
        ' Only the first row is written as the original key, and only when the session is not a
        ' duplicate. With 3 new keys, card 1 is the original and cards 2 and 3 are duplicates;
        ' with IsDuplicate set, all three are duplicates.
        Dim isTheTarget = TargetStatusItems(0).Equals(statusItem) AndAlso _args.IsDuplicate = False

        Dim request = New CreateKeyRequest() With {
            .RoomNumber = _args.RoomNumber,
            .DepartureDate = _args.DepartureDate,
            .IsDuplicate = Not isTheTarget, 'for initial session, there is only one target. for duplicate, anything is the target
            .ResId = _args.ResId,
            .SelectedEncoder = _args.SelectedEncoder
        }

        If isTheTarget Then
            Return CreateKey(request).ContinueWith(Function(x) 
                                                       If x.Status = TaskStatus.Faulted Then
                                                           Return EncodingFaulted(statusItem)
                                                       ElseIf x.Status = TaskStatus.RanToCompletion Then
                                                           Return RetryIfNotSuccessful(statusItem, x.Result)
                                                       Else
                                                           Return EncodingFailed(statusItem, x.Result) 'use this to retry until success
                                                       End If
                               End Function, EncodingCancellationSource.Token, TaskContinuationOptions.AttachedToParent, TaskScheduler.Current)
        Else
            request.IsDuplicate = True 'Seem redundent. Do it for clarity
            Return CreateKey(request).ContinueWith(Function(x)
                                                       If x.Status = TaskStatus.Faulted Then
                                                           Return EncodingFaulted(statusItem) 'something bad happened to the task itself
                                                       ElseIf x.Status = TaskStatus.RanToCompletion Then
                                                           Return RetryIfNotSuccessful(statusItem, x.Result)
                                                       Else
                                                           Return EncodingFailed(statusItem, x.Result)
                                                       End If
                               End Function, EncodingCancellationSource.Token, TaskContinuationOptions.AttachedToParent, TaskScheduler.Current)
        
        End If
    End Function
    
    ''' <summary>Runs after the ESM or MIWA came back with a not successful response. That happens when things haven't come out all pretty
    ''' or someone removed the key prematurely</summary>
    Private Function EncodingFailed(statusItem As Label, responseMessage As ResponseMessage) As Task
        ' No retry limit exists here. Encode and this method call each other until the encoder
        ' reports success, and only a cancellation request stops the loop by throwing here.
        EncodingCancellationSource.Token.ThrowIfCancellationRequested()

        'if reinsert, well, then they need to act fast and reinsert the card within the time limit
        If responseMessage.ErrorMessage = "REINSERT" Then
            ' The REINSERT check above ignores case because the file uses Option Compare Text.
            SetStatus(StatusType.Reinsert, statusItem)
        Else 'but, it's a failure, original card status or not, just try again
            SetStatus(StatusType.Retry, statusItem)
        End If

        'try again until they agree what's ridiculous?
        Return Encode(statusItem)
    End Function

    Private Function EncodingFaulted(statusItem As Label) As Task
        EncodingCancellationSource.Token.ThrowIfCancellationRequested()

        SetStatus(StatusType.Retry, statusItem)
        
        'try again until they agree what's ridiculous?
        Return Encode(statusItem)
    End Function
    
    Private Function RetryIfNotSuccessful(statusItem As Label, response As ResponseMessage) As Task
        If Not response.Success Then
            Return EncodingFailed(statusItem, response)
        End If

        Return Task.WhenAll() 'return an empty completed task.
    End Function

    ''' <summary>Returns a nicely wrapped Task in the Destination Thread of a call that would normally take a rather
    ''' long time</summary>
    Private Function CreateKey(request As CreateKeyRequest) As Task(Of ResponseMessage)
        ' The blocking encoder call runs on a pool thread so the dialog stays responsive.
        Return Task.Factory.StartNew(Function()
                                         Dim result As ResponseMessage = Nothing

                                         FormsHelper.WithDependency(Of ElectronicLockActions)(Sub(actions) result = actions.CreateKey(request))
                                         Return result
                                     End Function, EncodingCancellationSource.Token, TaskCreationOptions.AttachedToParent, TaskScheduler.Current)
    End Function
    
    ''' <summary>Ensures that changing the Status happens in the UI thread.</summary>
    Private Sub SetStatus(status As StatusType, statusLabel As Label)
        ' BeginInvoke needs the form's window handle, so statuses can only be set once the form
        ' has loaded. Updates are queued, so they may appear after the worker thread has moved on.
        BeginInvoke(Sub()
                        Dim mapping = _statusMapping(status)
                        statusLabel.Text = mapping.Item1
                        statusLabel.ForeColor = mapping.Item2
                    End Sub)
    End Sub
    
    Private Sub cancelButton_Click_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub LargeFormButton1_Click(sender As Object, e As EventArgs) Handles cancelButton.Click
        ' The token is cancelled before the form closes, so the retry loops stop and the
        ' completion continuation does not overwrite the Cancel result with OK.
        EncodingCancellationSource.Cancel()
        FormsHelper.WithDependency(Of ElectronicLockActions)(Sub(actions) actions.CancelCreateKeys(_args.SelectedEncoder))
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
