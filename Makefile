# Builds the Tifftek2 stand-in and the program; `make test` also builds the tests.
OUT = src/bin/Release/net48
TESTOUT = tests/bin/Release/net48

all: $(OUT)/libtifftek2.so
	dotnet build src/TIFFFixIT.vbproj -c Release -nologo -v q

$(OUT)/libtifftek2.so: stubs/tifftek2/tifftek2.c
	mkdir -p $(OUT)
	gcc -shared -fPIC -O2 -Wall -o $@ $< -ltiff -lm -l:libgdiplus.so.0

test: all
	dotnet build tests/TIFFFixIT.Tests.vbproj -c Release -nologo -v q
	cp $(OUT)/libtifftek2.so $(TESTOUT)/

.PHONY: all test
