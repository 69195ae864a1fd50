/*
 * Runs three library features in order. It writes an ExampleSettings object under the current
 * user's registry key and reads it back. It then delivers a Greeting through a MessageBus to a
 * GreetingPrinter. Finally it points NLog at the console and logs OS and user details.
 */
using System;
using Microsoft.Win32;
using NLog;
using NLog.Config;
using NLog.Targets;
using OfficeIntegration.Common.Configuration;
using OfficeIntegration.Common.Messaging;
using OfficeIntegration.Common.Utils;

namespace OfficeIntegration.Example
{
    public class ExampleSettings
    {
        public string ServerName { get; set; }
        public int Port { get; set; }
    }

    public class Greeting : IMessage
    {
        public string Text { get; set; }
    }

    public class GreetingPrinter : IMessageBusListener<Greeting>
    {
        public void Consume( Greeting message )
        {
            Console.WriteLine( "Received message: " + message.Text );
        }
    }

    public static class Program
    {
        public static void Main()
        {
            const string path = "Software\\OfficeIntegrationExample\\Settings";
            var serializer = new WindowsRegistryObjectSerializer();
            // The port is whatever GetRandomUnusedPort returns at run time, so the line printed
            // below shows the value read back from the registry, not a constant.
            serializer.Serialize( RegistryHive.CurrentUser, path, new ExampleSettings { ServerName = "localhost", Port = TcpHelper.GetRandomUnusedPort() } );
            var settings = serializer.Deserialize<ExampleSettings>( RegistryHive.CurrentUser, path );
            Console.WriteLine( $"Settings read back from HKEY_CURRENT_USER\\{path}: ServerName={settings.ServerName}, Port={settings.Port}" );

            // The using block disposes the bus once the single publish has been delivered.
            using ( var bus = new MessageBus() )
            {
                bus.AddListener( new GreetingPrinter() );
                bus.Publish( new Greeting { Text = "Hello from the message bus" } );
            }

            var configuration = new LoggingConfiguration();
            // Only Info through Fatal reach the console, so Debug and Trace lines are dropped;
            // each line is the level name, a colon and the message.
            configuration.AddRule( LogLevel.Info, LogLevel.Fatal, new ConsoleTarget { Layout = "${level}: ${message}" } );
            // This must be set before GetLogger and the Log calls, or their lines have no console
            // target.
            LogManager.Configuration = configuration;
            var logger = LogManager.GetLogger( "Example" );
            logger.LogOsInformation();
            logger.LogUserInformation();
            // Shutdown flushes and closes the console target before the process ends.
            LogManager.Shutdown();
        }
    }
}
