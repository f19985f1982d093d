namespace ReSource
{
	/// <summary>
	/// Marks an object that Services can store, look up and revert by key.
	/// </summary>
	public interface IService
	{
	}
}
