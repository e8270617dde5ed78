/*
 * Checks the connection strings EntryPoint builds for OS and named sign-in, and that
 * WorkPoint.CloseSBRteApplication, handed an object with no Connection property, nulls the
 * reference and returns an error text.
 */
using System;
using BrivaVio;
using Xunit;

public class DirConnectionTests
{
    [Fact]
    public void ConnectionStringForIntegratedSignInLeavesOutUserAndPassword()
    {
        var point = new EntryPoint("SRV", "DB");
        // With OS sign-in the password argument is left out of the string.
        Assert.Equal("ServerName=SRV;DBName=DB;IsOSAuth=true", point.GetConnectionString("secret"));
    }

    [Fact]
    public void ConnectionStringForNamedSignInCarriesUserAndPassword()
    {
        var point = new EntryPoint("SRV", "DB", "u");
        Assert.Equal("ServerName=SRV;DBName=DB;UserName=u;Password=p;IsOSAuth=false", point.GetConnectionString("p"));
        // Called without a password, the Password part is kept but empty.
        Assert.Equal("ServerName=SRV;DBName=DB;UserName=u;Password=;IsOSAuth=false", point.GetConnectionString());
    }

    [Fact]
    public void ClosingAnObjectWithoutConnectionReportsTheFailingProperty()
    {
        var point = new WorkPoint("SRV", "DB", "u");
        object app = new object();
        string msg = point.CloseSBRteApplication(ref app);
        Assert.Null(app);
        Assert.StartsWith("Ошибка получения свойства Connection" + Environment.NewLine, msg);
        Assert.True(msg.Length > ("Ошибка получения свойства Connection" + Environment.NewLine).Length);
    }
}
