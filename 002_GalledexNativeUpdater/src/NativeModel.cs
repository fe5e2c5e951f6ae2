/*
 * Declares the stages an update run can be in and the result kept for each destination, with fixed
 * numeric values.
 */
namespace Galledex.NativeUpdater
{
  public enum NativeStage
  {
    Preparing = 0,
    Verifying = 1,
    Copying = 2,
    SavingProjectPlan = 3,
    CleaningProjectPlans = 4,
    Finished = 5
  }

  public enum NativeDestinationState
  {
    NotStarted = 0,
    Completed = 1,
    Failed = 2
  }
}
