''' <summary>
''' Example: a small in-process plugin, and a Sub Main that does the host's part for it.
''' Run: dotnet run --project example -- project.read Files.Write network.domain:api.example.org
''' </summary>
Module Program
    ''' <summary>
    ''' A plugin as its author writes it: one command that reports what the host granted.
    ''' </summary>
    Private Class HelloPlugin
        Implements IPhantomPlugin

        Private ReadOnly _contributions As New PluginContributions()

        Public Sub New()
            _contributions.Commands.Add(New PluginCommand With {
                .Id = "example.hello",
                .Title = "Say hello",
                .ExecuteAsync = Function(context) ExecuteCommandAsync("example.hello", context)
            })
        End Sub

        Public Function OnActivateAsync(host As IPluginHost) As Task Implements IPhantomPlugin.OnActivateAsync
            Console.WriteLine("Plugin activated.")
            Return Task.CompletedTask
        End Function

        Public Function InitializeAsync(context As PluginExecutionContext) As Task Implements IPhantomPlugin.InitializeAsync
            Console.WriteLine($"Plugin initialized as {context.PluginId}.")
            Return Task.CompletedTask
        End Function

        Public Function GetContributions() As PluginContributions Implements IPhantomPlugin.GetContributions
            Return _contributions
        End Function

        Public Function Contributions() As PluginContributions Implements IPhantomPlugin.Contributions
            Return _contributions
        End Function

        Public Function ExecuteCommandAsync(commandId As String, context As PluginExecutionContext) As Task Implements IPhantomPlugin.ExecuteCommandAsync
            Console.WriteLine($"Command {commandId} runs with granted capabilities: {context.Granted}")
            Return Task.CompletedTask
        End Function

        Public Function ShutdownAsync() As Task Implements IPhantomPlugin.ShutdownAsync
            Console.WriteLine("Plugin shut down.")
            Return Task.CompletedTask
        End Function

        Public Function OnDeactivateAsync() As Task Implements IPhantomPlugin.OnDeactivateAsync
            Console.WriteLine("Plugin deactivated.")
            Return Task.CompletedTask
        End Function
    End Class

    Sub Main(args As String())
        RunAsync(args).GetAwaiter().GetResult()
    End Sub

    Private Async Function RunAsync(args As String()) As Task
        ' The host parses the declared capability strings; this example grants all that it declares.
        Dim declared = PluginCapabilityParser.ParseMany(args)
        Dim context As New PluginExecutionContext With {
            .PluginId = "example.hello-plugin",
            .DeclaredCapabilityStrings = args.ToList(),
            .DeclaredCapabilities = declared,
            .Granted = declared
        }
        Console.WriteLine($"Granted: {context.Granted}")

        Dim plugin As IPhantomPlugin = New HelloPlugin()
        ' This example host offers no host services, so the plugin is activated without them.
        Await plugin.OnActivateAsync(Nothing)
        Await plugin.InitializeAsync(context)
        For Each pluginCommand In plugin.Contributions().Commands
            Await pluginCommand.ExecuteAsync.Invoke(context)
        Next

        ' The same command call as an out-of-process host sends it: one length-prefixed JSON frame.
        Dim request As New PluginRpcRequest With {
            .Id = "1",
            .Method = "executeCommand",
            .Params = New JsonObject From {{"commandId", plugin.Contributions().Commands(0).Id}}
        }
        Using stream As New MemoryStream()
            Await PluginRpcFraming.WriteAsync(stream, request, CancellationToken.None)
            stream.Position = 0
            Dim readBack = Await PluginRpcFraming.ReadAsync(Of PluginRpcRequest)(stream, CancellationToken.None)
            Console.WriteLine($"RPC request read back ({stream.Length} bytes framed): {Encoding.UTF8.GetString(PluginRpcFraming.Serialize(readBack))}")
        End Using

        Await plugin.ShutdownAsync()
        Await plugin.OnDeactivateAsync()

        Dim verifier = OAuthHelper.CreateCodeVerifier()
        Console.WriteLine($"PKCE verifier: {verifier}")
        Console.WriteLine($"PKCE challenge: {OAuthHelper.CreateCodeChallenge(verifier)}")
    End Function
End Module
