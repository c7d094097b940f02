using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading.Tasks;
using AssaAbloyLockServer;
using ElectronicLocks.Cli.Wcf;
using ElectronicLocks.Cli.Wcf.AssaAbloy;
using ElectronicLocks.Cli.Wcf.AssaAbloy.Models.Responses;
using ElectronicLocks.Common.Cli;
using ElectronicLocks.Common.Cli.AssaAbloy;
using Newtonsoft.Json.Linq;
using Xunit;

/// <summary>
/// 003's AssaAbloy requests, built and signed by HttpRequestBuilder and sent by HttpInvoker, against the lock server
/// stand-in, which refuses a call whose signature or Content-MD5 does not match.
/// </summary>
public class AssaAbloyTests : IDisposable
{
    private readonly LockServer _server;
    private readonly StringWriter _printed = new StringWriter();
    private readonly AssaAbloyConfig _config;

    public AssaAbloyTests()
    {
        // A free port of this machine, as the settings screen would store it.
        var probe = new TcpListener(IPAddress.Loopback, 0);
        probe.Start();
        var address = $"http://{IPAddress.Loopback}:{((IPEndPoint)probe.LocalEndpoint).Port}/";
        probe.Stop();
        _server = new LockServer(address, "frontdesk", "s3cret", new[] { "E1", "E2" }, _printed);
        _server.Start();
        _config = new AssaAbloyConfig { HttpBaseAddress = address, Username = "frontdesk", Password = "s3cret", EncodingFormat = EncodingFormat.TLCode };
    }

    public void Dispose() => _server.Stop();

    private static ElectronicLockCli NewClient() => new ElectronicLockCli(new DefaultLogger(), new HttpInvoker(new DefaultLogger()));

    /// <summary>The door's valid cards, read with a session and request of 003's own.</summary>
    private async Task<JArray> ValidCards(string door)
    {
        var invoker = new HttpInvoker(new DefaultLogger());
        var session = ResponseParser.ParseResponse<Session>(await invoker.Invoke(HttpRequestBuilder.CreateSession(_config)));
        var request = new IssueCardRequest { RoomNumber = door };
        return JArray.Parse(await invoker.Invoke(HttpRequestBuilder.GetExistingCards(_config, request, session)));
    }

    [Fact]
    public async Task SessionListsEncodersAndIssuesACardAndADuplicateThatJoinsIt()
    {
        var cli = NewClient();
        var expires = DateTime.Today.AddDays(2).AddHours(11);
        await cli.StartAssaAbloySession(_config);

        var listing = await cli.GetTerminalListing();
        var first = await cli.IssueCard(new IssueCardRequest { Encoder = "E2", RoomNumber = "101", Expires = expires });
        var duplicate = await cli.IssueCard(new IssueCardRequest { Encoder = "E2", RoomNumber = "101", Expires = expires, IsDuplicateCard = true });
        await cli.EndSession();

        Assert.True(listing.Success, listing.ErrorMessage);
        Assert.Equal(new[] { "E1", "E2" }, listing.Termainls);
        Assert.True(first.Success, first.ErrorMessage);
        Assert.True(duplicate.Success, duplicate.ErrorMessage);
        var cards = await ValidCards("101");
        Assert.Equal(2, cards.Count);
        Assert.Equal(new[] { "101" }, cards[0]["doors"].Values<string>());
        Assert.Equal(expires.ToString("yyyyMMddTHHmm"), (string)cards[0]["expireTime"]);
        Assert.Equal("TLCode", (string)cards[0]["format"]);
        Assert.Equal(new[] { (string)cards[0]["id"] }, cards[1]["joiners"].Values<string>());
        Assert.Contains("Card 2 encoded on E2: guest, door 101", _printed.ToString());
    }

    [Fact]
    public async Task NewCardForTheRoomCancelsItsEarlierCards()
    {
        var cli = NewClient();
        await cli.StartAssaAbloySession(_config);
        await cli.IssueCard(new IssueCardRequest { Encoder = "E1", RoomNumber = "102", Expires = DateTime.Today.AddDays(1) });
        var second = await cli.IssueCard(new IssueCardRequest { Encoder = "E1", RoomNumber = "102", Expires = DateTime.Today.AddDays(3) });
        await cli.EndSession();

        Assert.True(second.Success, second.ErrorMessage);
        var cards = await ValidCards("102");
        Assert.Equal("2", (string)Assert.Single(cards)["id"]);
    }

    [Fact]
    public async Task RefusedCallsFailTheSessionOrTheCard()
    {
        var wrong = new AssaAbloyConfig { HttpBaseAddress = _config.HttpBaseAddress, Username = "frontdesk", Password = "wrong" };
        var ex = await Assert.ThrowsAsync<WebException>(() => NewClient().StartAssaAbloySession(wrong));
        Assert.Equal(HttpStatusCode.Unauthorized, ((HttpWebResponse)ex.Response).StatusCode);

        var cli = NewClient();
        await cli.StartAssaAbloySession(_config);
        var unknownEncoder = await cli.IssueCard(new IssueCardRequest { Encoder = "E9", RoomNumber = "101", Expires = DateTime.Today.AddDays(1) });
        await cli.CancelEncoding("E1");
        await cli.EndSession();
        // A signed call of the ended session is refused.
        var afterEnd = await cli.GetTerminalListing();

        Assert.False(unknownEncoder.Success);
        Assert.Contains("404", unknownEncoder.ErrorMessage);
        Assert.Contains("Encoding on E1 aborted", _printed.ToString());
        Assert.False(afterEnd.Success);
        Assert.Empty(await ValidCards("101"));
    }
}
