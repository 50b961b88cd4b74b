// Stands in for the SMTP server the program mails through (ModelPurchase._sendEmail): netDumbster listens on
// 127.0.0.1:465, the port the code sets, and keeps what it receives; the host setting ZohoSmtpHost points here.
using System.Net;
using netDumbster.smtp;

public static class Smtp
{
    static SimpleSmtpServer smtp;

    public static void Map(WebApplication app)
    {
        try { smtp = Configuration.Configure().WithAddress(IPAddress.Loopback).WithPort(465).Build(); }
        catch (Exception e) { Console.Error.WriteLine("SMTP stand-in not started on 127.0.0.1:465: " + e.Message); }
        app.MapGet("/smtp/messages", () => smtp == null ? Results.Problem("SMTP stand-in not listening")
            : Results.Ok(smtp.ReceivedEmail.Select(m => new { from = m.FromAddress.Address, to = m.ToAddresses.Select(a => a.Address), subject = m.Subject, body = m.MessageParts.FirstOrDefault()?.BodyData })));
    }
}
