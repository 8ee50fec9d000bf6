// Stand-in for System.ServiceProcess.ServiceController, which Mono does not implement off Windows,
// compiled into RefreshDrivers in its place. The services are the keys under the machine hive's
// SYSTEM\CurrentControlSet\Services that have a Status value (a ServiceControllerStatus number);
// Stop and Start change that value and say so. Mono folds key names to lower case, so each key
// keeps the service's own name in its Name value.
using System;
using System.Linq;
using System.Threading;
using Microsoft.Win32;

namespace System.ServiceProcess;

public enum ServiceControllerStatus
{
	Stopped = 1,
	StartPending = 2,
	StopPending = 3,
	Running = 4,
	ContinuePending = 5,
	PausePending = 6,
	Paused = 7
}

public class ServiceController
{
	private const string Services = "SYSTEM\\CurrentControlSet\\Services\\";

	public ServiceController(string name)
	{
		ServiceName = name;
	}

	public string ServiceName { get; }

	public ServiceControllerStatus Status
	{
		get
		{
			using var key = Registry.LocalMachine.OpenSubKey(Services + ServiceName);
			return (ServiceControllerStatus)(int)key.GetValue("Status");
		}
		private set
		{
			using var key = Registry.LocalMachine.OpenSubKey(Services + ServiceName, true);
			key.SetValue("Status", (int)value, RegistryValueKind.DWord);
		}
	}

	public static ServiceController[] GetServices()
	{
		using var services = Registry.LocalMachine.OpenSubKey(Services);
		if (services == null)
		{
			return new ServiceController[0];
		}
		return services.GetSubKeyNames().Select(services.OpenSubKey).Where(key => key.GetValue("Status") != null)
			.Select(key => new ServiceController((string)key.GetValue("Name"))).ToArray();
	}

	public void Stop()
	{
		Status = ServiceControllerStatus.Stopped;
		Console.WriteLine(ServiceName + " stopped");
	}

	public void Start()
	{
		Status = ServiceControllerStatus.Running;
		Console.WriteLine(ServiceName + " started");
	}

	public void WaitForStatus(ServiceControllerStatus desiredStatus)
	{
		while (Status != desiredStatus)
		{
			Thread.Sleep(250);
		}
	}
}
