/*
 * Contract for a service that writes error messages under a settable Path.
 */
namespace ReSource
{
	public interface ILogging : IService
	{
		string Path { get; set; }
		
		void LogError(string Message);
	}
}
