# "make" builds the hhctrl.ocx stand-in, help.chm and both programs with their tests, and puts
# the stand-in and help.chm beside each; "make test" also runs the tests (they need a display).
OUT = src/bin/Debug/net48 src/CSharpHelp/bin/Debug/net48 tests/AppTests/bin/Debug/net48 tests/CSharpHelpTests/bin/Debug/net48
XUNIT = $(or $(NUGET_PACKAGES),$(HOME)/.nuget/packages)/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe

build:
	gcc -shared -fPIC -o stubs/hhctrl/hhctrl.ocx stubs/hhctrl/hhctrl.c
	cd src/help && chmcmd help.hhp
	dotnet build tests/AppTests
	dotnet build tests/CSharpHelpTests
	for d in $(OUT); do cp stubs/hhctrl/hhctrl.ocx src/help/help.chm $$d/; done

test: build
	mono $(XUNIT) tests/AppTests/bin/Debug/net48/AppTests.dll tests/CSharpHelpTests/bin/Debug/net48/CSharpHelpTests.dll -noshadow

.PHONY: build test
